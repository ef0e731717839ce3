' Builds the ordered list of wizard step IDs for each kind of interview, turns that list into
' numbered captions, picks the picture type for an interview's first step, and shows and lays out
' the parameter form for the current step. SetInterviewInformation is the entry point: it records
' the selection, sizes mlSteps to 51 zero-filled slots and dispatches on the interview type to one
' private builder. Each builder writes step constants from index 1 upward with a cursor, and many
' end by calling AddThreeDControlsStepIfNecessary, which appends the 3D viewer step when that
' viewer is visible. The first zero slot then fixes NumberOfSteps, and captions come from the
' table that SetupFullSetOfStepStrings fills once in the constructor, indexed by step ID. StepID,
' Step and RetrieveStepStrings read the result afterwards, so they depend on
' SetInterviewInformation having run first.
Option Strict Off
Option Explicit On

''' <summary>
''' Holds one interview's step list together with the selection values it was built from. The
''' constructor at the end creates the constants object and the caption table, and
''' SetInterviewInformation reads both, so an instance is ready to build interviews as soon as it is
''' constructed.
''' </summary>
Public Class clsInterview


  ''' <summary>
  ''' Media type copied from the selection state by SetInterviewInformation and read back through
  ''' MediaId; it stays zero until the first call.
  ''' </summary>
  Private mlMediaId As Integer
  ''' <summary>
  ''' Interview type copied from the selection state; SetInterviewInformation selects the step
  ''' builder by this value.
  ''' </summary>
  Private mlInterviewType As Integer
  ''' <summary>
  ''' Analysis type copied from the selection state for the AnalysisType property; the builders
  ''' receive the selection state's value directly rather than this field.
  ''' </summary>
  Private mlAnalysisType As Integer
  ''' <summary>
  ''' Copied from the abThreeDimensional argument of SetInterviewInformation.
  ''' </summary>
  Private mbThreeDimensional As Boolean
  ''' <summary>
  ''' Constants object created in New. Builders read its InterviewSteps member and pass that member
  ''' on to AddThreeDControlsStepIfNecessary.
  ''' </summary>
  Private mclsSADAConstants As clsSADAConstants
  ''' <summary>
  ''' Caption table indexed directly by step ID, sized 0..48 and filled once in New by
  ''' SetupFullSetOfStepStrings. IDs that receive no caption stay Nothing.
  ''' </summary>
  Private msFullSetOfStepStrings() As String
  ''' <summary>
  ''' Numbered captions for the current interview at indices 1..mlNumberOfSteps, each formed as the
  ''' step number, a period, two spaces and the caption looked up by step ID.
  ''' </summary>
  Private msSetOfStepStrings() As String
  ''' <summary>
  ''' Step IDs of the current interview in display order starting at index 1; no builder writes
  ''' index 0. It has 51 slots while a builder runs and is trimmed to 0..mlNumberOfSteps afterwards.
  ''' </summary>
  Private mlSteps() As Integer
  ''' <summary>
  ''' Step count, taken as the index just before the first zero slot of mlSteps once a builder has
  ''' run.
  ''' </summary>
  Private mlNumberOfSteps As Integer
  ''' <summary>
  ''' Data type for the current interview, set by SetInterviewInformation or the DataType property
  ''' and passed to the area-of-concern, cost-benefit and sample-design builders.
  ''' </summary>
  Private mlDataType As Integer
  ''' <summary>
  ''' Data subtype; it chooses among the gridded-model step sequences and picture types. Changing it
  ''' through the property does not rebuild the step list.
  ''' </summary>
  Private mlDataSubType As Integer


  ''' <summary>
  ''' Maps an interview's first step to a picture-type constant, refined by the data subtype, the
  ''' selected analysis and the current interview. The outer Select is on the step; ChooseData and
  ''' DrawUserDefinedModel branch further on the subtype. Combinations that are not listed,
  ''' including any other first step, leave the result at the Integer default of zero. Example: a
  ''' first step of ChooseData with the Pooled subtype returns MARSSIMDataComboPlot when the
  ''' selected analysis is MARSSIM data analysis, and DataPlot otherwise.
  ''' </summary>
  Public Function DeterminePictureTypeBasedOnFirstStepValue(ByRef alFirstInterviewStep As Integer, ByRef alCurrentInterview As Integer, _
                                                            ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef alDataSubType As Integer) As Integer

    Dim clsConstants As clsSADAConstants

    Dim lReturnPicture As Integer

    clsConstants = mclsSADAConstants

    Select Case alFirstInterviewStep
      Case clsInterviewSteps.DrawEmptyPlot
        lReturnPicture = clsPictureTypes.EmptyPlotMap
      Case clsInterviewSteps.ChooseData
        ' A data-choice interview can start from stored, point, pooled or gridded model data, so
        ' the subtype decides which plot the first picture shows; subtypes not named here return
        ' zero.
        Select Case alDataSubType
          Case clsDataSubTypes.StoredModel, clsDataSubTypes.Elevation
            lReturnPicture = clsPictureTypes.StoredModelPlot
          Case clsDataSubTypes.Pooled, clsDataSubTypes.PointResults
            ' Pooled and point-result data share the data plot, except under MARSSIM data
            ' analysis, which gets the combined MARSSIM picture instead.
            If aclsAnalysisTypes.SelectedAnalysis = clsAnalysisTypeConstants.MARSSIMDataAnalysis Then
              lReturnPicture = clsPictureTypes.MARSSIMDataComboPlot
            Else
              lReturnPicture = clsPictureTypes.DataPlot
            End If
          Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.Geobayesian, clsDataSubTypes.HabitatQuality
            lReturnPicture = clsPictureTypes.UserDefinedModelPlot
        End Select
      Case clsInterviewSteps.DrawStoredModel
        lReturnPicture = clsPictureTypes.StoredModelPlot
      Case clsInterviewSteps.DrawElevationPlot
        lReturnPicture = clsPictureTypes.ElevationMap
      Case clsInterviewSteps.DrawUserDefinedModel
        ' Habitat, estimate and probability models use the user-defined plot; Geobayesian models
        ' split again by interview, and any other subtype returns zero.
        Select Case alDataSubType
          Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.HabitatQuality
            lReturnPicture = clsPictureTypes.UserDefinedModelPlot
          Case clsDataSubTypes.Geobayesian
            ' Variance-related and new-sample interviews show the prior sigma map, and every other
            ' Geobayesian interview shows the prior mu map. Example: DrawGeobayesianVariance
            ' returns NRCPriorSigmaMap, while DrawGriddedModelInterview returns NRCPriorMuMap.
            Select Case alCurrentInterview
              Case clsInterviewTypes.DrawGeobayesianVariance, clsInterviewTypes.UpdateGeobayesianVarianceInterview, clsInterviewTypes.NewSampleInterview
                lReturnPicture = clsPictureTypes.NRCPriorSigmaMap
              Case Else
                lReturnPicture = clsPictureTypes.NRCPriorMuMap
            End Select
        End Select
      Case Else
    End Select

    clsConstants = Nothing

    Return lReturnPicture

  End Function

  Public Property DataSubType() As Integer
    Get
      ' Writing the property only replaces the field; the step list built from the earlier value
      ' stays as it is until SetInterviewInformation runs again.
      DataSubType = mlDataSubType
    End Get
    Set(ByVal Value As Integer)
      mlDataSubType = Value
    End Set
  End Property
  Public Property DataType() As Integer
    Get
      ' Like DataSubType, setting this does not rebuild mlSteps; builders read the value only
      ' during SetInterviewInformation.
      DataType = mlDataType
    End Get
    Set(ByVal Value As Integer)
      mlDataType = Value
    End Set
  End Property
  Public ReadOnly Property MediaId() As Integer
    Get
      Return mlMediaId
    End Get
  End Property
  ''' <summary>
  ''' Default indexed property, so an instance can be indexed directly, as in interview(3). Valid
  ''' indices are 1..NumberOfSteps; index 0 returns the zero slot no builder writes, and larger
  ''' indices raise an index error. Before SetInterviewInformation has run, mlSteps is Nothing and
  ''' the read fails.
  ''' </summary>
  Default Public ReadOnly Property StepID(ByVal alIndex As Integer) As Integer
    Get
      StepID = mlSteps(alIndex)
    End Get
  End Property
  ''' <summary>
  ''' The step ID at position alIndex, as StepID.
  ''' </summary>
  Public ReadOnly Property [Step](ByVal alIndex As Integer) As Integer
    Get
      [Step] = mlSteps(alIndex)
    End Get
  End Property
  Public ReadOnly Property InterviewType() As Integer
    Get
      Return mlInterviewType
    End Get
  End Property
  Public ReadOnly Property AnalysisType() As Integer
    Get
      Return mlAnalysisType
    End Get
  End Property
  ''' <summary>
  ''' Zero until a builder has produced steps; the value comes from the zero-slot scan at the end of
  ''' SetInterviewInformation.
  ''' </summary>
  Public ReadOnly Property NumberOfSteps() As Integer
    Get
      Return mlNumberOfSteps
    End Get
  End Property

  ''' <summary>
  ''' Copies the numbered captions into the caller's array, resized to the same upper bound. Index 0
  ''' is not copied and stays Nothing, matching the 1-based step list. Example: after an eight-step
  ''' interview the caller gets indices 0..8 with captions in 1..8, such as "1.  See the data". It
  ''' relies on SetInterviewInformation having created msSetOfStepStrings.
  ''' </summary>
  Public Sub RetrieveStepStrings(ByRef asStepStrings() As String)

    Dim lCurrentStep As Integer
    Dim lNumberOfInterviewSteps As Integer

    ' The upper bound equals the step count because SetInterviewInformation recreated
    ' msSetOfStepStrings as 0..mlNumberOfSteps.
    lNumberOfInterviewSteps = UBound(msSetOfStepStrings)

    ' ReDim on the ByRef parameter gives the caller a new array, so anything the caller's array
    ' held before is discarded.
    ReDim asStepStrings(lNumberOfInterviewSteps)
    For lCurrentStep = 1 To lNumberOfInterviewSteps
      asStepStrings(lCurrentStep) = msSetOfStepStrings(lCurrentStep)
    Next lCurrentStep

  End Sub

  ''' <summary>
  ''' Step list for drawing a user-defined gridded model: draw, site setup, GIS overlays, model
  ''' editing, execution, documentation, saving, formatting and export. Nine steps fill indices 1..9
  ''' and leave the cursor at 10, where the 3D viewer step lands when the viewer is visible, for ten
  ''' in all. SetInterviewInformation uses it for user-defined gridded subtypes and for the
  ''' Geobayesian variance drawing interview.
  ''' </summary>
  Private Sub InterviewStringsForUserDefinedModelPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByVal abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    ' From here on a failing statement, such as an assignment to an index beyond the array's upper
    ' bound, is passed over and execution continues with the next line; the 51 slots that
    ' SetInterviewInformation supplies cover every list built here.
    On Error Resume Next

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.EditUserDefinedModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    ' The cursor goes in ByRef, so after the call it points one past the last written step whether
    ' or not the viewer step was added; the zero-slot scan later depends on that slot staying
    ' zero.
    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Map-algebra interviews start from a stored model and insert the map-function step after the
  ''' overlays: nine steps, ten with the 3D viewer step. The function is therefore selected at index
  ''' 4, before Execute at index 5.
  ''' </summary>
  Private Sub InterviewStringsForMapAlgebraPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    On Error Resume Next

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.MapAlgebra
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Stored-model drawing follows the user-defined sequence but starts with DrawStoredModel and has
  ''' no edit step: eight steps, nine with the viewer step.
  ''' </summary>
  Private Sub InterviewStringsForStoredModelPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    On Error Resume Next

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Plain data plots take seven steps from data choice to export and include no SaveModelResult
  ''' step; with the viewer visible the viewer step becomes step 8.
  ''' </summary>
  Private Sub InterviewStringsForDataPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    On Error Resume Next

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' The data-plot sequence with the smoothing-parameter step inserted at index 4, after the
  ''' overlays and before Execute: eight steps, nine with the viewer step.
  ''' </summary>
  Private Sub InterviewStringsForSmoothTheDataPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    On Error Resume Next

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SmoothingDataParameters
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Elevation maps begin with DrawElevationPlot and then follow the stored-model sequence: setup,
  ''' overlays, execution, documentation, save, format and export; eight steps, nine with the viewer
  ''' step.
  ''' </summary>
  Private Sub InterviewStringsForElevationPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    On Error Resume Next

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawElevationPlot
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' MARSSIM grid sample design: starts from an empty plot, then the sample-design and
  ''' MARSSIM-parameter steps at indices 4 and 5 come before Execute. Nine steps; the builder takes
  ''' no 3D flag, so no viewer step is added. InterviewStringsForSampleDesign calls it for the
  ''' MARSSIM grid design and exits straight after.
  ''' </summary>
  Private Sub InterviewStringsForDevelopMARSSIMSampleDesignPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawEmptyPlot
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' LISA maps: data, site setup, overlays, grid specification and LISA parameters precede
  ''' execution, giving nine steps and ten with the viewer step. Grid specs sit at index 4 and the
  ''' LISA parameters at index 5.
  ''' </summary>
  Private Sub InterviewStringsForLocalIndexForSpatialAssociationMap(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetLISAParameters
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Empty-plot interviews: five steps ending with FormatPicture, with the GeoBayesian model setup
  ''' at index 4; there is no execution, export or viewer step.
  ''' </summary>
  Private Sub InterviewStringsForEmptyPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    lCurrentStep = 1

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawEmptyPlot
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetupGeoBayesianModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Correlation-model interviews: data choice, site setup, overlays, helper data choice and
  ''' assessment, then correlation modelling at index 6, execution, documentation and formatting.
  ''' Nine steps, with no export and no viewer step.
  ''' </summary>
  Private Sub InterviewStringsForCorrelationModelPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Estimation interviews use the standard interpolation sequence unchanged;
  ''' StandardInterpolationBasedInterviews lists the per-scheme counts.
  ''' </summary>
  Private Sub InterviewStringsForConcentrationContourPlots(ByRef alStepIDs() As Integer, ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Call StandardInterpolationBasedInterviews(alStepIDs, alInterpolationScheme, aclsSADAConstants, abThreeDViewerIsVisible)

  End Sub

  ''' <summary>
  ''' Appends the 3D viewer-options step at the cursor and advances the cursor, which the caller
  ''' passes ByRef, so the caller's count stays one past the last written step; when the viewer is
  ''' hidden nothing changes. Example: a builder that wrote seven steps calls this with cursor 8;
  ''' with the viewer visible index 8 gets the step and the cursor becomes 9, so the count scan
  ''' finds eight steps.
  ''' </summary>
  Public Sub AddThreeDControlsStepIfNecessary(ByRef alStepIds() As Integer, ByRef alCurrentStepID As Integer, ByRef aclsInterviewSteps As clsInterviewSteps, ByRef abThreeDimensionalViewerIsVisible As Boolean)
    'alStepIds() is an array of step IDs
    'aclsInterviewSteps is a class-level reference to a set of interview steps, perhaps overkill to pass by reference since I only use it to access constants

    If abThreeDimensionalViewerIsVisible Then
      alStepIds(alCurrentStepID) = clsInterviewSteps.SetThreeDViewerOptions
      alCurrentStepID = alCurrentStepID + 1
    End If

  End Sub

  ''' <summary>
  ''' Geostatistical simulation step lists chosen by the simulation scheme. A stored result needs
  ''' ten steps, without grid, correlation or neighborhood steps; indicator or Gaussian simulation
  ''' needs thirteen. Both end with save, post-processing, formatting and export. A scheme matching
  ''' neither block writes no steps, and a visible viewer then puts its step at index 1.
  ''' </summary>
  Private Sub InterviewStringsForGeostatisticalSimulationPlots(ByRef asStepStrings() As String, ByRef alSimulationScheme As Integer, ByRef asFullSetOfStepStrings() As String, ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    ' Stored simulation result: ten steps, with ChooseSimulationScheme at index 4 straight after
    ' the overlays and PostProcessGeostatisticalSimulations at index 8, between saving and
    ' formatting.
    If (alSimulationScheme = clsGeospatialConstants.UseStoredResult) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSimulationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.PostProcessGeostatisticalSimulations
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    ' Indicator and Gaussian simulation share one thirteen-step sequence: grid specs at index 4
    ' come before the simulation-method choice at 5, and correlation modelling and the search
    ' neighborhood follow at 6 and 7 before Execute at 8.
    If (alSimulationScheme = clsGeospatialConstants.IndicatorSimulation) Or (alSimulationScheme = clsGeospatialConstants.GaussianSimulation) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSimulationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.PostProcessGeostatisticalSimulations
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    ' The cursor carries on from whichever block ran, so the viewer step follows the last export
    ' step; thirteen simulation steps plus the viewer give fourteen.
    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Update interviews redraw a user-defined model and then run the helper-data chain:
  ''' interpolation choice, helper data choice and assessment, correlation model and search
  ''' neighborhood before execution. Thirteen steps, fourteen with the viewer.
  ''' SetInterviewInformation uses it for both UpdateProbabilityInterview and
  ''' UpdateGeobayesianVarianceInterview.
  ''' </summary>
  Private Sub InterviewStringsForProbabilityUpdatePlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Variance interviews use the same standard interpolation sequence as estimation interviews, so
  ''' the two step lists match for a given scheme.
  ''' </summary>
  Private Sub InterviewStringsForVarianceContourPlots(ByRef alStepIDs() As Integer, ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Call StandardInterpolationBasedInterviews(alStepIDs, alInterpolationScheme, aclsSADAConstants, abThreeDViewerIsVisible)

  End Sub

  ''' <summary>
  ''' Shared step list for interpolation-based interviews, chosen by interpolation scheme;
  ''' estimation and variance interviews use it, as do probability interviews for human-health or
  ''' custom analyses. The blocks are independent Ifs that append from a cursor starting at 1, and a
  ''' scheme that matches none leaves at most the viewer step. Counts before the viewer step: stored
  ''' result 9, cokriging family 15, indicator or ordinary kriging 13, inverse distance 12, nearest
  ''' or natural neighbor 11.
  ''' </summary>
  Public Sub StandardInterpolationBasedInterviews(ByRef alStepIDs() As Integer, ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    ' A stored result skips grid specs, correlation modelling, the search neighborhood and cross
    ' validation, going from the interpolation choice at index 4 straight to Execute at 5: nine
    ' steps.
    If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    ' Cokriging, indicator cokriging and Markov-Bayes add the helper-data choose and assess steps
    ' at indices 6 and 7, between the interpolation choice and correlation modelling; cross
    ' validation follows saving at index 13, giving 15 steps.
    If (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
      Or (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
      Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Indicator and ordinary kriging drop the helper steps but keep correlation modelling at 6 and
    ' the search neighborhood at 7: 13 steps, with cross validation at index 11.
    If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Or _
       (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Inverse distance has no correlation-model step, only the search neighborhood at index 6: 12
    ' steps.
    If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Nearest and natural neighbor use neither correlation modelling nor a search neighborhood, so
    ' Execute moves up to index 6; 11 steps, still with cross validation.
    If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) Or _
       (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Example: ordinary kriging with the viewer visible writes 13 steps, leaves the cursor at 14,
    ' and the viewer step there makes 14 steps in total.
    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Probability-map step lists. General and Ecological analyses each have their own per-scheme
  ''' sequences, which add one step to the standard interpolation sequences:
  ''' SetDecisionThresholdType for General, SetEcologicalFramework for Ecological, placed just
  ''' before Execute. Human-health and custom analyses are handed to
  ''' StandardInterpolationBasedInterviews. Counts for General or Ecological before the viewer step:
  ''' stored 10, cokriging family 16, indicator or ordinary kriging 14, inverse distance 13, nearest
  ''' or natural neighbor 12.
  ''' </summary>
  Private Sub InterviewStringsForProbabilityContourPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps
    ' Created here for the ThisAnalysisIsCustom test further down; nothing else in this method
    ' uses it.
    Dim clsAnalysisTypes As New clsAnalysisTypes

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1


    ' General analyses: the threshold-type step goes after the interpolation parameters, after the
    ' search neighborhood where one is present, and right before Execute.
    If alAnalysisType = clsAnalysisTypeConstants.General Then
      lCurrentStep = 1
      ' Stored result: 10 steps, threshold type at index 5 and Execute at 6.
      If alInterpolationScheme = clsGeospatialConstants.UseStoredResult Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Helper-data schemes: 16 steps, threshold type at index 10 after the search neighborhood,
      ' Execute at 11 and cross validation at 14.
      If alInterpolationScheme = clsGeospatialConstants.Cokriging _
        Or alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging _
        Or alInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Indicator or ordinary kriging: 14 steps, threshold type at index 8.
      If alInterpolationScheme = clsGeospatialConstants.IndicatorKriging _
        Or alInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Inverse distance: 13 steps, threshold type at index 7 after the search neighborhood.
      If alInterpolationScheme = clsGeospatialConstants.InverseDistance Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Nearest or natural neighbor: 12 steps; threshold type at index 6 follows the interpolation
      ' choice directly.
      If alInterpolationScheme = clsGeospatialConstants.NearestNeighbor _
        Or alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

    End If


    ' Ecological analyses mirror the General sequences with SetEcologicalFramework in place of the
    ' threshold step, so the counts match: stored 10, helper schemes 16, kriging 14, inverse
    ' distance 13, neighbor methods 12. The cursor is reset to 1 at the start of this block as
    ' well.
    If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
      lCurrentStep = 1
      ' Stored result: the eco framework step sits at index 5, between the interpolation choice
      ' and Execute.
      If alInterpolationScheme = clsGeospatialConstants.UseStoredResult Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Helper-data schemes: eco framework at index 10 after the search neighborhood; 16 steps.
      If alInterpolationScheme = clsGeospatialConstants.Cokriging _
        Or alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging _
        Or alInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Indicator or ordinary kriging: eco framework at index 8; 14 steps.
      If alInterpolationScheme = clsGeospatialConstants.IndicatorKriging _
        Or alInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Inverse distance: eco framework at index 7; 13 steps.
      If alInterpolationScheme = clsGeospatialConstants.InverseDistance Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Nearest or natural neighbor: eco framework at index 6; 12 steps.
      If alInterpolationScheme = clsGeospatialConstants.NearestNeighbor _
         Or alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

    End If

    ' Appends the viewer step after a General or Ecological list. For other analysis types the
    ' cursor is still 1 here, so a visible viewer puts its step at index 1.
    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    ' Human-health and custom analyses use the standard sequence, which restarts at index 1 with
    ' its own cursor and appends its own viewer step, so it replaces the entry the call above may
    ' have placed at index 1.
    If (alAnalysisType = clsAnalysisTypeConstants.HumanHealth) Or clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then
      Call StandardInterpolationBasedInterviews(alStepIDs, alInterpolationScheme, aclsSADAConstants, abThreeDViewerIsVisible)
    End If

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Remedial (area-of-concern) step lists, keyed first on data type and then on the gridded
  ''' subtype, or on analysis type and interpolation scheme for sampled data. Pooled data gets ten
  ''' steps with grid specs and decision criteria; gridded data gets 11 to 13 steps by subtype;
  ''' sampled data gets per-scheme lists whose extra steps depend on the analysis type. Unlisted
  ''' data types, subtypes and schemes add nothing beyond the optional viewer step.
  ''' </summary>
  Private Sub InterviewStringsForAreaOfConcernPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, _
        ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, _
        ByRef alDataType As Integer, ByRef alDataSubType As Integer, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps
    ' Needed for the ThisAnalysisIsCustom test in the sampled-data section.
    Dim clsAnalysisTypes As New clsAnalysisTypes

    On Error Resume Next

    ' ReDim on the ByRef parameter replaces the caller's array, which is mlSteps when called from
    ' SetInterviewInformation, with a new zero-filled array of the same 51-slot size, so nothing
    ' written before survives.
    ReDim alStepIDs(50)

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    ' Pooled sample data: ten steps, grid specs at index 4 and decision criteria at 5, with no
    ' interpolation or correlation steps.
    If alDataType = clsDataTypes.PooledSampleData Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If


    ' Gridded data: the subtype picks the sequence; Elevation, Geobayesian and other subtypes
    ' reach Case Else and add nothing.
    If alDataType = clsDataTypes.GriddedData Then

      Select Case alDataSubType

        ' Habitat-quality grids: the user-defined model is drawn first, then correlation model,
        ' search neighborhood and threshold type at indices 4 to 6; 11 steps.
        Case clsDataSubTypes.HabitatQuality
          alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1

        ' Standard probability grids: interpolation choice plus helper-data choose and assess come
        ' before correlation and neighborhood; 13 steps, with neither decision criteria nor
        ' threshold type.
        Case clsDataSubTypes.StandardProbability
          alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1

        ' Standard estimates and stored models start from DrawStoredModel and use both decision
        ' criteria at index 6 and threshold type at 7; 12 steps.
        Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StoredModel
          alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        Case Else

      End Select

    End If

    ' Sampled data: the analysis-type blocks below are separate Ifs that append at the shared
    ' cursor, so the list comes from whichever analysis block and scheme block match.
    If alDataType = clsDataTypes.SampledData Then

      ' NRCDCGLScreening analyses: each scheme list here carries the MARSSIM-parameter and MARSSIM
      ' database-view steps right after the decision criteria. Counts: helper schemes 18, kriging
      ' 16, inverse distance 15, neighbor methods 14, stored 12.
      If alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening Then
        ' Helper-data schemes: 18 steps, the longest list this method builds; criteria at 10,
        ' MARSSIM parameters at 11, database view at 12, Execute at 13.
        If alInterpolationScheme = clsGeospatialConstants.Cokriging _
          Or alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging _
          Or alInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Indicator or ordinary kriging: 16 steps, criteria at index 8 followed by the two MARSSIM
        ' steps.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorKriging _
          Or alInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Inverse distance: 15 steps, no correlation model, criteria at index 7.
        If alInterpolationScheme = clsGeospatialConstants.InverseDistance Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Nearest or natural neighbor: 14 steps, criteria at index 6 straight after the
        ' interpolation choice.
        If alInterpolationScheme = clsGeospatialConstants.NearestNeighbor _
          Or alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Stored result: 12 steps without grid specs, correlation, neighborhood or cross
        ' validation.
        If alInterpolationScheme = clsGeospatialConstants.UseStoredResult Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
      End If

      ' Human-health and custom analyses: decision criteria follow the interpolation parameters,
      ' with no MARSSIM or threshold steps. Counts: kriging 14, helper schemes 16, inverse
      ' distance 13, neighbor methods 12, stored 10.
      If alAnalysisType = clsAnalysisTypeConstants.HumanHealth Or clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then
        ' Indicator or ordinary kriging: criteria at index 8, Execute at 9, cross validation at
        ' 12.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorKriging _
          Or alInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' The same three helper-data schemes as elsewhere, tested in another order: 16 steps,
        ' criteria at index 10.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging _
          Or alInterpolationScheme = clsGeospatialConstants.Cokriging _
          Or alInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Inverse distance: 13 steps, criteria at index 7 after the search neighborhood.
        If alInterpolationScheme = clsGeospatialConstants.InverseDistance Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Nearest or natural neighbor: 12 steps, criteria at index 6.
        If alInterpolationScheme = clsGeospatialConstants.NearestNeighbor _
          Or alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Stored result: 10 steps, criteria at index 5, no cross validation.
        If alInterpolationScheme = clsGeospatialConstants.UseStoredResult Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
      End If

      ' General analyses add SetDecisionThresholdType after the decision criteria, one step more
      ' than the human-health lists: kriging 15, helper schemes 17, inverse distance 14, neighbor
      ' methods 13, stored 11.
      If alAnalysisType = clsAnalysisTypeConstants.General Then
        ' Indicator or ordinary kriging: criteria at 8, threshold type at 9, Execute at 10; 15
        ' steps.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorKriging _
          Or alInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Helper-data schemes: criteria at 10, threshold type at 11; 17 steps.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging _
          Or alInterpolationScheme = clsGeospatialConstants.Cokriging _
          Or alInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Inverse distance: criteria at 7, threshold type at 8; 14 steps.
        If alInterpolationScheme = clsGeospatialConstants.InverseDistance Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Nearest or natural neighbor: criteria at 6, threshold type at 7; 13 steps.
        If alInterpolationScheme = clsGeospatialConstants.NearestNeighbor _
          Or alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Stored result: criteria at 5, threshold type at 6; 11 steps.
        If alInterpolationScheme = clsGeospatialConstants.UseStoredResult Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
      End If

      ' Ecological analyses add SetEcologicalFramework after the decision criteria instead of the
      ' threshold step, giving the same counts as General.
      If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
        ' Indicator or ordinary kriging: criteria at 8, eco framework at 9; 15 steps.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorKriging _
          Or alInterpolationScheme = clsGeospatialConstants.Ordinarykriging Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Helper-data schemes: criteria at 10, eco framework at 11; 17 steps.
        If alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging _
          Or alInterpolationScheme = clsGeospatialConstants.Cokriging _
          Or alInterpolationScheme = clsGeospatialConstants.MarkovBayes Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Inverse distance: criteria at 7, eco framework at 8; 14 steps.
        If alInterpolationScheme = clsGeospatialConstants.InverseDistance Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Neighbor methods, tested in the opposite order: criteria at 6, eco framework at 7; 13
        ' steps.
        If alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor _
          Or alInterpolationScheme = clsGeospatialConstants.NearestNeighbor Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Stored result: criteria at 5, eco framework at 6; 11 steps.
        If alInterpolationScheme = clsGeospatialConstants.UseStoredResult Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
      End If

    End If

    ' Example: a General analysis on sampled data with ordinary kriging and the viewer visible
    ' gives 15 steps plus the viewer step, 16 in all.
    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Static remedial interviews on gridded soft data: user-defined subtypes get 11 steps, with
  ''' EditUserDefinedModel at index 4; stored and elevation grids get 10, starting from
  ''' DrawStoredModel. Both include decision criteria and threshold type before Execute, and the
  ''' viewer step may follow.
  ''' </summary>
  Private Sub InterviewStringsForSoftAreaOfConcernPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alDataSubType As Integer, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    Select Case alDataSubType

      ' User-defined grids: criteria at index 5 and threshold type at 6 follow the edit step;
      ' Execute at 7.
      Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.HabitatQuality
        lCurrentStep = 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.EditUserDefinedModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1

      ' Stored and elevation grids: criteria at index 4 and threshold type at 5, straight after
      ' the overlays.
      Case clsDataSubTypes.StoredModel, clsDataSubTypes.Elevation
        lCurrentStep = 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1

    End Select

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Static cost-benefit interviews: like the static remedial lists, but ChooseCostValues replaces
  ''' the threshold step and there is no SaveModelResult step. User-defined grids give 10 steps,
  ''' stored or elevation grids 9, and no viewer step is added.
  ''' </summary>
  Private Sub InterviewStringsForSoftCostBenefitPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alDataSubtype As Integer)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    Select Case alDataSubtype

      Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.HabitatQuality
        lCurrentStep = 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.EditUserDefinedModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      Case clsDataSubTypes.StoredModel, clsDataSubTypes.Elevation
        lCurrentStep = 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
    End Select

    clsStepActivities = Nothing

  End Sub


  ''' <summary>
  ''' Contoured dose interviews, chosen by interpolation scheme, with the same structure as the
  ''' standard interpolation lists except that nearest and natural neighbor omit cross validation.
  ''' Counts before the viewer step: helper schemes 15, indicator or ordinary kriging 13, inverse
  ''' distance 12, neighbor methods 10, stored result 9.
  ''' </summary>
  Private Sub InterviewStringsForContouredEcoDosePlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    ' Helper-data schemes: helper choose and assess at 6 and 7, correlation at 8, neighborhood at
    ' 9; 15 steps.
    If (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
      Or (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
      Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Indicator or ordinary kriging: 13 steps with cross validation at index 11.
    If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) _
      Or (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Inverse distance: 12 steps, search neighborhood at index 6.
    If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Neighbor methods here have no CrossValidate step, unlike the standard interpolation list: 10
    ' steps.
    If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) _
      Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then

      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    ' Stored result: 9 steps, Execute at index 5.
    If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub


  ''' <summary>
  ''' Contoured risk interviews: pooled data gets a fixed nine-step list with grid specs but no
  ''' interpolation steps, whatever the scheme; otherwise the list follows the scheme as in the
  ''' standard interpolation sequence, with 15, 13, 12, 11 or 9 steps. The viewer step is appended
  ''' in both cases.
  ''' </summary>
  Private Sub InterviewStringsForContourRiskPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef alInterpolationScheme As Integer, ByRef abPooledData As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    ' abPooledData takes precedence over the interpolation scheme; the scheme is not consulted for
    ' pooled data.
    If abPooledData Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    Else

      ' Helper-data schemes: 15 steps, the same order as the standard interpolation list.
      If (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If


      ' Indicator or ordinary kriging: 13 steps.
      If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Inverse distance: 12 steps.
      If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

      ' Nearest or natural neighbor: 11 steps, keeping cross validation at index 9.
      If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) _
          Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then

        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.CrossValidate
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1

      End If

      ' Stored result: 9 steps.
      If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      End If

    End If

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub
  ''' <summary>
  ''' Point risk maps: seven steps from data choice to export with no modelling steps, eight with
  ''' the viewer step.
  ''' </summary>
  Private Sub InterviewStringsForPointRiskPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub
  ''' <summary>
  ''' The same seven-step point sequence as point risk maps, eight with the viewer step.
  ''' </summary>
  Private Sub InterviewStringsForEcoPointDosePlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Data screening by analysis type, with each matching block restarting the cursor at 1. General
  ''' adds the threshold-type step for 8 steps; Ecological, human-health and custom analyses use the
  ''' basic seven; NRCDCGLScreening inserts the MARSSIM-parameter and database-view steps for 9. The
  ''' viewer step is then appended.
  ''' </summary>
  Private Sub InterviewStringsForDataScreenPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps
    Dim clsAnalysisTypes As New clsAnalysisTypes

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    ' General: threshold type at index 4 before Execute at 5.
    If alAnalysisType = clsAnalysisTypeConstants.General Then

      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    ' Ecological, human-health and custom analyses share the basic seven-step data sequence.
    If alAnalysisType = clsAnalysisTypeConstants.Ecological Or alAnalysisType = clsAnalysisTypeConstants.HumanHealth Or _
      clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then

      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    ' NRCDCGLScreening: MARSSIM parameters at index 4 and database view at 5, Execute at 6.
    If alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening Then
      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Same structure and counts as the data-screening lists: General 8, Ecological, human-health and
  ''' custom 7, NRCDCGLScreening 9, plus the optional viewer step.
  ''' </summary>
  Private Sub InterviewStringsForDataRatioPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps
    Dim clsAnalysisTypes As New clsAnalysisTypes

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    If alAnalysisType = clsAnalysisTypeConstants.General Then

      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    If alAnalysisType = clsAnalysisTypeConstants.Ecological Or alAnalysisType = clsAnalysisTypeConstants.HumanHealth Or _
      clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then

      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    If alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening Then
      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub


  ''' <summary>
  ''' Sum-of-fractions interviews build the basic seven-step data sequence when ThisAnalysisIsCustom
  ''' reports the analysis type as custom; for other analysis types the block is skipped.
  ''' </summary>
  Private Sub InterviewStringsForSumOfFractionPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps
    Dim clsAnalysisTypes As New clsAnalysisTypes

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    If clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then

      lCurrentStep = 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1
    End If

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' MARSSIM analysis: data, site setup, overlays and MARSSIM parameters, an optional
  ''' background-data step, then execution through export. Eight steps without background, nine with
  ''' it, and the viewer step adds one more. Example: background shown and viewer visible gives ten
  ''' steps, with SetBackGround at index 5 and the viewer step at 10.
  ''' </summary>
  Private Sub InterviewStringsForMARSSIMAnalysis(ByRef alStepIDs() As Integer, ByRef abShowSetBackGround As Boolean, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1

    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
    lCurrentStep = lCurrentStep + 1
    ' When abShowSetBackGround is False, Execute moves up to index 5 and every later step shifts
    ' down by one.
    If abShowSetBackGround Then
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBackGround
      lCurrentStep = lCurrentStep + 1
    End If
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' MARSSIM elevated-area detection: the same eight steps as MARSSIM analysis without background,
  ''' plus the optional viewer step.
  ''' </summary>
  Private Sub InterviewStringsForMARSSIMElevatedAreas(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)


    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1

    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Same eight-step MARSSIM sequence as elevated-area detection, plus the optional viewer step.
  ''' </summary>
  Private Sub InterviewStringsForDefiningMARSSIMElevatedAreas(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1

    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    AddThreeDControlsStepIfNecessary(alStepIDs, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)

    clsStepActivities = Nothing


  End Sub

  ''' <summary>
  ''' Site setup starts from an empty plot and stops after FormatPicture: six steps with no export,
  ''' seven with the viewer step. This builder has no On Error Resume Next, so an out-of-range index
  ''' would raise to SetInterviewInformation's caller.
  ''' </summary>
  Private Sub InterviewStringsForSetupMySite(ByRef alStepids() As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    lCurrentStep = 1
    clsStepActivities = aclsSADAConstants.InterviewSteps

    alStepids(lCurrentStep) = clsInterviewSteps.DrawEmptyPlot
    lCurrentStep = lCurrentStep + 1
    alStepids(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepids(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepids(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepids(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepids(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

    ' The viewer step is appended after the local reference is cleared; the call reads the
    ' constants from the argument, not from the local.
    AddThreeDControlsStepIfNecessary(alStepids, lCurrentStep, aclsSADAConstants.InterviewSteps, abThreeDViewerIsVisible)


  End Sub

  ''' <summary>
  ''' New-sample interviews, keyed on the sampling design. The MARSSIM grid design hands the whole
  ''' list to its own builder and exits. Other designs pick sequences by analysis type, by whether
  ''' alChemicalID is above zero, by data type and subtype, and for some designs by interpolation
  ''' scheme. ChooseSampleDesign appears in every sequence built here. No viewer step is added, and
  ''' designs not listed leave the list empty.
  ''' </summary>
  Private Sub InterviewStringsForSampleDesign(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef alInterpolationScheme As Integer, ByRef alSamplingChoice As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alChemicalID As Integer, ByRef alDataType As Integer, ByRef alDataSubType As Integer)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    Dim clsSamplingStudy As clsSampleDesigns = aclsSADAConstants.SamplingDesigns

    On Error Resume Next

    Dim clsAnalysisTypes As clsAnalysisTypes

    clsStepActivities = aclsSADAConstants.InterviewSteps

    ' Needed for ThisAnalysisIsCustom in the boundary-design branch for sampled data.
    clsAnalysisTypes = New clsAnalysisTypes

    lCurrentStep = 1

    Select Case alSamplingChoice
      ' Delegates the whole nine-step list, then exits so nothing below appends to it.
      Case clsSampleDesigns.MarssimGridSampleDesign
        Call InterviewStringsForDevelopMARSSIMSampleDesignPlots(alStepIDs, aclsSADAConstants)

        Exit Sub

      ' Radial nested designs: NRCDCGLScreening adds MARSSIM parameters and database view for 10
      ' steps; General adds threshold type for 9; other analysis types get eight.
      Case clsSampleDesigns.RadialNested
        If alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        Else
          ' General: threshold type at index 5, after the design step and before Execute.
          If alAnalysisType = clsAnalysisTypeConstants.General Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          Else
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
        End If

      ' Designs that need no interpolation. With alChemicalID above zero the first step depends on
      ' data type: ChooseData for sampled or pooled data, a model-drawing step for gridded data.
      ' Otherwise the list starts from an empty plot. Paths give eight steps, except user-defined
      ' grids, which add EditUserDefinedModel for nine.
      Case clsSampleDesigns.JudgementalDesign, clsSampleDesigns.SimpleRandomDesign, clsSampleDesigns.SimpleUnAlignedGrid, clsSampleDesigns.HotSpotSearchWithUnknownHotSpot, clsSampleDesigns.HotSpotSearchCalculateProbability, clsSampleDesigns.HotSpotSearchMinimizeNumberOfSamplesByHotSpotDef, clsSampleDesigns.SimpleGrid, clsSampleDesigns.BayesianEllipgrid, clsSampleDesigns.EstimateRankSoftDataOnly, clsSampleDesigns.StandardGridSampleDesign, clsSampleDesigns.StandardUnalignedGridSampleDesign

        ' alChemicalID is the selection state's Analyte; values of zero or below take the Else
        ' branch with the empty-plot list.
        If alChemicalID > 0 Then
          If alDataType = clsDataTypes.SampledData Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          ' Pooled data gets the same eight steps as sampled data.
          If alDataType = clsDataTypes.PooledSampleData Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          ' Gridded subtypes other than the ones listed, such as Geobayesian, add nothing.
          If alDataType = clsDataTypes.GriddedData Then

            Select Case alDataSubType
              ' User-defined grids: edit step at index 4 before the design step at 5; nine steps.
              Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.HabitatQuality
                alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.EditUserDefinedModel
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
                lCurrentStep = lCurrentStep + 1
              Case clsDataSubTypes.StoredModel, clsDataSubTypes.Elevation
                alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
                lCurrentStep = lCurrentStep + 1
                alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
                lCurrentStep = lCurrentStep + 1
            End Select
          End If
        Else
          ' Without an analyte the design is laid over an empty plot: DrawEmptyPlot first, eight
          ' steps.
          lCurrentStep = 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.DrawEmptyPlot
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
      Case clsSampleDesigns.MoransISampleDesign, clsSampleDesigns.GearysCSampleDesign

        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetLISAParameters
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      Case clsSampleDesigns.RipleysKSampleDesign

        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetLISAParameters
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      ' Three-dimensional Ellipgrid and stored designs: eight steps on each path; gridded data
      ' starts with DrawUserDefinedModel whatever the subtype, and without an analyte the list
      ' starts from an empty plot.
      Case clsSampleDesigns.ThreeDimensionalEllipgrid, clsSampleDesigns.StoredSampleDesign
        If alChemicalID > 0 Then
          If alDataType = clsDataTypes.SampledData Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          If alDataType = clsDataTypes.PooledSampleData Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          If alDataType = clsDataTypes.GriddedData Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
        Else
          alStepIDs(lCurrentStep) = clsInterviewSteps.DrawEmptyPlot
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
      ' Adaptive fill: grid specs at index 5 follow the design step; nine steps, with no data-type
      ' test.
      Case clsSampleDesigns.AdaptiveFill
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      ' Simple estimate rank: pooled data gets nine steps like adaptive fill; sampled data adds
      ' interpolation steps by scheme; gridded data branches on subtype.
      Case clsSampleDesigns.SimpleEstimateRank
        If alDataType = clsDataTypes.PooledSampleData Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
        If alDataType = clsDataTypes.SampledData Then
          ' Helper-data schemes on sampled data: design at 4, grid specs at 5, interpolation at 6,
          ' helper choose and assess at 7 and 8; 14 steps with no save or cross validation.
          If (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          ' Indicator or ordinary kriging: 12 steps with correlation and neighborhood at indices 7
          ' and 8.
          If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Or (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
            If alDataType = clsDataTypes.SampledData Then
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            If alDataType = clsDataTypes.GriddedData Then
              alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
          End If
          ' Inverse distance: 11 steps, neighborhood at index 7.
          If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          ' Nearest or natural neighbor: 10 steps, Execute at index 7.
          If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
          ' Stored result: 9 steps, no grid specs.
          If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
        End If
        ' Gridded data: standard probability grids get the helper-data chain for 13 steps; other
        ' subtypes get eight steps with no modelling steps.
        If alDataType = clsDataTypes.GriddedData Then
          If alDataSubType = clsDataSubTypes.StandardProbability Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          Else
            alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
            lCurrentStep = lCurrentStep + 1
            alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
            lCurrentStep = lCurrentStep + 1
          End If
        End If
      ' Soft-data boundary design: the first step is DrawUserDefinedModel or DrawStoredModel by
      ' subtype, and subtypes matching neither go straight to site setup; nine further steps
      ' follow, including decision criteria and threshold type. Example: StoredModel gives 10
      ' steps, Elevation gives 9.
      Case clsSampleDesigns.AOCBoundaryDesignSoftDataOnly
        Select Case alDataSubType
          Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.HabitatQuality
            alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
            lCurrentStep = lCurrentStep + 1
          Case clsDataSubTypes.StoredModel
            alStepIDs(lCurrentStep) = clsInterviewSteps.DrawStoredModel
            lCurrentStep = lCurrentStep + 1
        End Select
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
        lCurrentStep = lCurrentStep + 1
        alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
        lCurrentStep = lCurrentStep + 1
      ' Boundary designs: pooled data 10 steps; gridded data 16 steps with the helper chain,
      ' criteria, threshold type and save; sampled data by analysis type and scheme.
      Case clsSampleDesigns.AOCBoundaryDesign, clsSampleDesigns.SimpleAOCBoundaryDesign
        If alDataType = clsDataTypes.PooledSampleData Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
        ' Gridded data: the only boundary-design list here with SaveModelResult, at index 14 after
        ' documentation.
        If alDataType = clsDataTypes.GriddedData Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.DrawUserDefinedModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SaveModelResult
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If
        ' Sampled data: each scheme block below resets the cursor to 1 before writing, so its list
        ' always starts at index 1 rather than appending.
        If alDataType = clsDataTypes.SampledData Then

          ' Ecological: SetEcologicalFramework comes before SetDecisionCriteria here. Counts:
          ' helper schemes 16, kriging 14, inverse distance 13, neighbor methods 12, stored 11.
          If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
            ' Helper-data schemes: eco framework at 11, criteria at 12, Execute at 13; 16 steps.
            If (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Kriging: eco framework at 9, criteria at 10; 14 steps.
            If (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Or (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Inverse distance: eco framework at 8, criteria at 9; 13 steps.
            If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Neighbor methods: eco framework at 7, criteria at 8; 12 steps.
            If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Stored result: eco framework at 6, criteria at 7; 11 steps.
            If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
          End If

          ' Human-health and custom analyses: criteria followed by threshold type, with the same
          ' counts as Ecological.
          If alAnalysisType = clsAnalysisTypeConstants.HumanHealth Or clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then
            ' Helper-data schemes: criteria at 11, threshold type at 12; 16 steps.
            If (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Kriging: criteria at 9, threshold type at 10; 14 steps.
            If (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Or (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Inverse distance: criteria at 8, threshold type at 9; 13 steps.
            If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Neighbor methods: criteria at 7, threshold type at 8; 12 steps.
            If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Stored result: criteria at 6, threshold type at 7; 11 steps.
            If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
          End If

          ' General: the same lists, positions and counts as human-health and custom analyses.
          If alAnalysisType = clsAnalysisTypeConstants.General Then
            If (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            If (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Or (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
          End If

          ' NRCDCGLScreening: MARSSIM-parameter and database-view steps come before criteria and
          ' threshold type, two more than the General lists: helper schemes 18, kriging 16,
          ' inverse distance 15, neighbor methods 14, stored 13.
          If alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening Then
            ' Helper-data schemes: MARSSIM parameters at 11, database view at 12, criteria at 13,
            ' threshold type at 14; 18 steps.
            If (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
            Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Kriging: MARSSIM steps at 9 and 10; 16 steps.
            If (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Or (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Inverse distance: MARSSIM steps at 8 and 9; 15 steps.
            If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Neighbor methods: MARSSIM steps at 7 and 8; 14 steps.
            If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
            ' Stored result: MARSSIM steps at 6 and 7; 13 steps.
            If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
              lCurrentStep = 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseSampleDesign
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
              lCurrentStep = lCurrentStep + 1
              alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
              lCurrentStep = lCurrentStep + 1
            End If
          End If

        End If

    End Select

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Cost-benefit interviews: pooled data gets ten steps with grid specs, decision criteria and
  ''' cost values; sampled data appends per-scheme lists by analysis type, each with
  ''' ChooseCostValues just before Execute and without save or cross-validation steps. Gridded and
  ''' other data types leave the list empty, and no viewer step is added.
  ''' </summary>
  Private Sub InterviewStringsForCostBenefitPlots(ByRef alStepIDs() As Integer, ByRef alAnalysisType As Integer, ByRef alInterpolationScheme As Integer, ByRef aclsSADAConstants As clsSADAConstants, ByRef alDataType As Integer, ByRef alDataSubType As Integer)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps
    Dim clsAnalysisTypes As New clsAnalysisTypes

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1

    ' Pooled data: grid specs at 4, criteria at 5, cost values at 6; ten steps.
    If alDataType = clsDataTypes.PooledSampleData Then

      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
      lCurrentStep = lCurrentStep + 1
      alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
      lCurrentStep = lCurrentStep + 1

    End If

    If alDataType = clsDataTypes.SampledData Then

      ' NRCDCGLScreening: MARSSIM parameters and database view follow the criteria, then cost
      ' values. Counts: helper schemes 17, kriging 15, inverse distance 14, neighbor methods 13,
      ' stored 12.
      If (alAnalysisType = clsAnalysisTypeConstants.NRCDCGLScreening) Then

        ' Helper-data schemes: criteria at 10, MARSSIM steps at 11 and 12, cost values at 13; 17
        ' steps.
        If (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Kriging: criteria at 8, cost values at 11; 15 steps.
        If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Inverse distance: criteria at 7, cost values at 10; 14 steps.
        If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Neighbor methods: criteria at 6, cost values at 9; 13 steps.
        If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) _
          Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Stored result: criteria at 5, cost values at 8; 12 steps.
        If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetMARSSIMSamplingParameters
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ViewMARSSIMDatabaseValue
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

      End If

      ' Human-health, Ecological and custom analyses share one set of lists; Ecological alone
      ' inserts SetEcologicalFramework before the criteria. Example: ordinary kriging gives 13
      ' steps, or 14 for Ecological.
      If (alAnalysisType = clsAnalysisTypeConstants.HumanHealth) Or (alAnalysisType = clsAnalysisTypeConstants.Ecological) Or clsAnalysisTypes.ThisAnalysisIsCustom(alAnalysisType) Then

        ' Helper-data schemes: 15 steps, 16 for Ecological.
        If (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          ' One extra step for Ecological analyses, which moves criteria, cost values and the rest
          ' up by one index.
          If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
            lCurrentStep = lCurrentStep + 1
          End If
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Kriging: 13 steps, 14 for Ecological.
        If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
            lCurrentStep = lCurrentStep + 1
          End If
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Inverse distance: 12 steps, 13 for Ecological.
        If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
            lCurrentStep = lCurrentStep + 1
          End If
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Neighbor methods: 11 steps, 12 for Ecological.
        If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) _
          Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
            lCurrentStep = lCurrentStep + 1
          End If
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        ' Stored result: 10 steps, 11 for Ecological.
        If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          If alAnalysisType = clsAnalysisTypeConstants.Ecological Then
            alStepIDs(lCurrentStep) = clsInterviewSteps.SetEcologicalFramework
            lCurrentStep = lCurrentStep + 1
          End If
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

      End If

      ' General: the non-ecological lists again: helper schemes 15, kriging 13, inverse distance
      ' 12, neighbor methods 11, stored 10.
      If (alAnalysisType = clsAnalysisTypeConstants.General) Then

        If (alInterpolationScheme = clsGeospatialConstants.IndicatorCokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Cokriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.MarkovBayes) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.AssessHelperAnalytes
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        If (alInterpolationScheme = clsGeospatialConstants.IndicatorKriging) _
          Or (alInterpolationScheme = clsGeospatialConstants.Ordinarykriging) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        If (alInterpolationScheme = clsGeospatialConstants.InverseDistance) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetSearchNeighborHood
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        If (alInterpolationScheme = clsGeospatialConstants.NearestNeighbor) _
          Or (alInterpolationScheme = clsGeospatialConstants.NaturalNeighbor) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

        If (alInterpolationScheme = clsGeospatialConstants.UseStoredResult) Then
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseInterpolationScheme
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionCriteria
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseCostValues
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
          lCurrentStep = lCurrentStep + 1
          alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
          lCurrentStep = lCurrentStep + 1
        End If

      End If

    End If


    clsStepActivities = Nothing

  End Sub


  ''' <summary>
  ''' Data concentration screens: eight steps, with threshold type at index 4 before Execute; no
  ''' viewer step.
  ''' </summary>
  Private Sub InterviewStringsForDataConcentrationScreens(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetDecisionThresholdType
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

  End Sub
  ''' <summary>
  ''' Grid interviews: data, site setup, overlays and grid specs, then execution through export;
  ''' eight steps and no viewer step.
  ''' </summary>
  Private Sub InterviewStringsForGrids(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetGISLayers
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetBlockDesign
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Semivariogram plots: seven steps, with correlation modelling at index 3 right after site setup
  ''' and no GIS overlay step; no viewer step.
  ''' </summary>
  Private Sub InterviewStringsForSemiVariogramPlots(ByRef alStepIDs() As Integer, ByRef aclsSADAConstants As clsSADAConstants)

    Dim lCurrentStep As Integer
    Dim clsStepActivities As clsInterviewSteps

    On Error Resume Next

    clsStepActivities = aclsSADAConstants.InterviewSteps

    lCurrentStep = 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ChooseData
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetEmptyFileExtents
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.SetCorrelationModel
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.Execute
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ResultDocumentation
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.FormatPicture
    lCurrentStep = lCurrentStep + 1
    alStepIDs(lCurrentStep) = clsInterviewSteps.ExportToFile
    lCurrentStep = lCurrentStep + 1

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Records the selection and builds the step list. It copies selection values into fields,
  ''' recreates mlSteps and the caption array with 51 slots, dispatches on the interview type to one
  ''' builder, counts steps up to the first zero slot, trims mlSteps, builds numbered captions from
  ''' the full caption table, and hands the array back through alSteps. Interview types not listed
  ''' leave every slot zero, so NumberOfSteps becomes zero.
  ''' </summary>
  Public Sub SetInterviewInformation(ByRef aclsSelectionState As clsSelectionState, _
                ByRef alSteps() As Integer, ByRef abSADAFileHasHardData As Boolean, ByRef abPooledData As Boolean, _
                ByRef alDataType As Integer, ByRef alDataSubType As Integer, ByRef abThreeDimensional As Boolean, ByRef alSamplingChoice As Integer, _
                ByRef abShowSetBackGround As Boolean, ByRef abThreeDViewerIsVisible As Boolean)

    Dim lStepCounter As Integer
    ' Builders write from index 1, so slots 0..50 hold up to 50 steps; the longest list here is 19
    ' steps, an 18-step area-of-concern list plus the viewer step.
    Dim lNumberOfFullInterviewSteps As Integer = 50

    mlInterviewType = aclsSelectionState.interview
    mlMediaId = aclsSelectionState.MediaType
    mlAnalysisType = aclsSelectionState.AnalysisType
    mbThreeDimensional = abThreeDimensional
    mlDataType = alDataType

    mlDataSubType = alDataSubType

    ' ReDim without Preserve gives fresh zeroed arrays, so steps from an earlier interview cannot
    ' reach the count scan below.
    ReDim mlSteps(lNumberOfFullInterviewSteps)
    ReDim msSetOfStepStrings(lNumberOfFullInterviewSteps)


    With mclsSADAConstants.InterviewTypes
      ' Each case calls one builder, except DrawGriddedModelInterview with an Elevation or
      ' unlisted subtype. Arguments come from the selection state or from the fields set above.
      Select Case mlInterviewType
        ' Map algebra needs only the viewer flag; its list does not depend on data type or scheme.
        Case clsInterviewTypes.MapAlgebra
          Call InterviewStringsForMapAlgebraPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.SetupMySite
          '4-28-04 not geostatistical
          Call InterviewStringsForSetupMySite(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.MARSSIMAnalysisInterview
          ' The background flag from the caller decides whether SetBackGround appears at index 5.
          Call InterviewStringsForMARSSIMAnalysis(mlSteps, abShowSetBackGround, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.MARSSIMDetectElevatedAreaInterview
          Call InterviewStringsForMARSSIMElevatedAreas(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.SumOfFractions
          ' The list is built for custom analysis types, and stays empty for others.
          Call InterviewStringsForSumOfFractionPlots(mlSteps, aclsSelectionState.AnalysisType, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.SmoothTheDataInterview
          Call InterviewStringsForSmoothTheDataPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.DataPlotInterview
          Call InterviewStringsForDataPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.OrdinaryCorrelationInterview
          Call InterviewStringsForCorrelationModelPlots(mlSteps, mclsSADAConstants)
        Case clsInterviewTypes.EmptyPlotInterview
          Call InterviewStringsForEmptyPlots(mlSteps, mclsSADAConstants)
        Case clsInterviewTypes.GridInterview
          Call InterviewStringsForGrids(mlSteps, mclsSADAConstants)
        Case clsInterviewTypes.EstimationInterview
          ' Estimation and variance interviews pass the GUI interpolation choice, which selects
          ' the scheme block.
          Call InterviewStringsForConcentrationContourPlots(mlSteps, aclsSelectionState.GUISelectedInterpolationChoice, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.GeostatisticalSimulationInterview
          ' The simulation builder receives the GUI simulation choice, not the interpolation
          ' choice.
          Call InterviewStringsForGeostatisticalSimulationPlots(msSetOfStepStrings, aclsSelectionState.GUISelectedSimulationChoice, msFullSetOfStepStrings, mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.ProbabilityInterview
          ' Probability maps depend on both the analysis type and the interpolation choice.
          Call InterviewStringsForProbabilityContourPlots(mlSteps, aclsSelectionState.AnalysisType, aclsSelectionState.GUISelectedInterpolationChoice, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.RemedialInterview
          ' The remedial builder reallocates mlSteps itself through the ByRef parameter before
          ' writing.
          Call InterviewStringsForAreaOfConcernPlots(mlSteps, aclsSelectionState.AnalysisType, aclsSelectionState.GUISelectedInterpolationChoice, mclsSADAConstants, mlDataType, alDataSubType, abThreeDViewerIsVisible)
        Case clsInterviewTypes.StaticRemedialInterview
          ' Static remedial and static cost-benefit lists depend on the data subtype alone.
          Call InterviewStringsForSoftAreaOfConcernPlots(mlSteps, mclsSADAConstants, mlDataSubType, abThreeDViewerIsVisible)
        Case clsInterviewTypes.StaticCostBenefitPlotInterview 'soft cost benefit
          Call InterviewStringsForSoftCostBenefitPlots(mlSteps, mclsSADAConstants, mlDataSubType)
        Case clsInterviewTypes.CostBenefitPlotInterview
          Call InterviewStringsForCostBenefitPlots(mlSteps, aclsSelectionState.AnalysisType, aclsSelectionState.GUISelectedInterpolationChoice, mclsSADAConstants, mlDataType, mlDataSubType)
        Case clsInterviewTypes.LISAMapInteriew
          Call InterviewStringsForLocalIndexForSpatialAssociationMap(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.NewSampleInterview
          ' The selection state's Analyte becomes alChemicalID, which decides between
          ' analyte-based and empty-plot sequences for several designs.
          Call InterviewStringsForSampleDesign(mlSteps, aclsSelectionState.AnalysisType, aclsSelectionState.GUISelectedInterpolationChoice, alSamplingChoice, mclsSADAConstants, aclsSelectionState.Analyte, mlDataType, mlDataSubType)
        Case clsInterviewTypes.VarianceInterview
          Call InterviewStringsForVarianceContourPlots(mlSteps, aclsSelectionState.GUISelectedInterpolationChoice, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.ContouredRiskInterview
          ' abPooledData, not the data type, selects the pooled risk sequence.
          Call InterviewStringsForContourRiskPlots(mlSteps, aclsSelectionState.AnalysisType, aclsSelectionState.GUISelectedInterpolationChoice, abPooledData, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.PointRiskInterview
          Call InterviewStringsForPointRiskPlots(mlSteps, aclsSelectionState.AnalysisType, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.PointDoseInterview
          Call InterviewStringsForEcoPointDosePlots(mlSteps, aclsSelectionState.AnalysisType, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.RatioMapInterview 'Data Ratio Plot
          Call InterviewStringsForDataRatioPlots(mlSteps, aclsSelectionState.AnalysisType, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.ScreenByAnalysisInterview
          Call InterviewStringsForDataScreenPlots(mlSteps, aclsSelectionState.AnalysisType, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.DoseInterview
          Call InterviewStringsForContouredEcoDosePlots(mlSteps, aclsSelectionState.AnalysisType, _
                                                        aclsSelectionState.GUISelectedInterpolationChoice, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.DrawGriddedModelInterview
          ' Gridded models: user-defined subtypes and stored models have builders; Elevation and
          ' unlisted subtypes build nothing, so NumberOfSteps becomes zero.
          Select Case alDataSubType
            Case clsDataSubTypes.StandardEstimates, clsDataSubTypes.StandardProbability, clsDataSubTypes.Geobayesian, clsDataSubTypes.HabitatQuality
              Call InterviewStringsForUserDefinedModelPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
            Case clsDataSubTypes.StoredModel
              Call InterviewStringsForStoredModelPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
            Case clsDataSubTypes.Elevation
              'not a continuous plot
          End Select
        Case clsInterviewTypes.DrawGeobayesianVariance
          Call InterviewStringsForUserDefinedModelPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.UpdateProbabilityInterview
          Call InterviewStringsForProbabilityUpdatePlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.UpdateGeobayesianVarianceInterview
          ' Geobayesian variance updates reuse the probability-update sequence, so both update
          ' interviews have the same thirteen or fourteen steps.
          Call InterviewStringsForProbabilityUpdatePlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
        Case clsInterviewTypes.DrawElevationMap
          Call InterviewStringsForElevationPlots(mlSteps, mclsSADAConstants, abThreeDViewerIsVisible)
      End Select
    End With

    ' The first zero slot marks the end of the list, so no step constant placed in a list can be
    ' zero. Example: seven steps plus a viewer step fill 1..8, slot 9 is zero, and mlNumberOfSteps
    ' becomes 8.
    For lStepCounter = 1 To lNumberOfFullInterviewSteps
      If mlSteps(lStepCounter) = 0 Then
        mlNumberOfSteps = lStepCounter - 1
        Exit For
      End If
    Next lStepCounter

    ' ReDim Preserve keeps indices 0..mlNumberOfSteps and drops the trailing zeros, so
    ' UBound(mlSteps) equals the step count.
    ReDim Preserve mlSteps(mlNumberOfSteps)
    ' The caption array is recreated without Preserve and filled below.
    ReDim msSetOfStepStrings(mlNumberOfSteps)
    For lStepCounter = 1 To mlNumberOfSteps
      ' Each caption is looked up by step ID in the full table. Example: if step 1 is ChooseData
      ' the caption is "1.  See the data"; an ID with no caption gives just the number, period and
      ' spaces, because concatenation treats Nothing as an empty string.
      msSetOfStepStrings(lStepCounter) = CStr(lStepCounter) & ".  " & msFullSetOfStepStrings(mlSteps(lStepCounter))
    Next lStepCounter

    ' Array assignment copies the reference, so the caller's alSteps and mlSteps are the same
    ' array until a later call here reallocates mlSteps.
    alSteps = mlSteps

  End Sub
  ''' <summary>
  ''' Fills a caption table indexed directly by step ID, so captions can be looked up with mlSteps
  ''' values. The array is 0..48; each step constant used here must lie in that range, or the
  ''' assignment raises, since there is no error trap. IDs given no caption stay Nothing.
  ''' </summary>
  Public Sub SetupFullSetOfStepStrings(ByRef asStepStrings() As String, ByRef aclsSADAConstants As clsSADAConstants)

    Dim clsStepActivities As clsInterviewSteps

    clsStepActivities = aclsSADAConstants.InterviewSteps

    ' ReDim gives the caller a fresh array, discarding any earlier captions.
    ReDim asStepStrings(48)

    asStepStrings(clsInterviewSteps.ChooseData) = "See the data"
    asStepStrings(clsInterviewSteps.Execute) = "Show the results"
    asStepStrings(clsInterviewSteps.FormatPicture) = "Format picture"
    asStepStrings(clsInterviewSteps.SetCorrelationModel) = "Correlation modeling"
    asStepStrings(clsInterviewSteps.SetBlockDesign) = "Set grid specs"
    asStepStrings(clsInterviewSteps.ChooseInterpolationScheme) = "Interpolation methods"
    asStepStrings(clsInterviewSteps.SetSearchNeighborHood) = "Search neighborhood"
    asStepStrings(clsInterviewSteps.ChooseCostValues) = "Set cost information"
    asStepStrings(clsInterviewSteps.ChooseSampleDesign) = "Set sampling parameters"
    asStepStrings(clsInterviewSteps.DrawStoredModel) = "See the model"
    asStepStrings(clsInterviewSteps.DrawUserDefinedModel) = "See my model"
    asStepStrings(clsInterviewSteps.SetGISLayers) = "Set GIS overlays"
    asStepStrings(clsInterviewSteps.DrawEmptyPlot) = "Display empty plot"
    asStepStrings(clsInterviewSteps.SetEmptyFileExtents) = "Set up the site"
    asStepStrings(clsInterviewSteps.SetDecisionCriteria) = "Specify decision criteria"
    asStepStrings(clsInterviewSteps.CrossValidate) = "Cross validation"
    asStepStrings(clsInterviewSteps.SetLISAParameters) = "Set LISA parameters"
    asStepStrings(clsInterviewSteps.SetMARSSIMSamplingParameters) = "MARSSIM parameters"
    asStepStrings(clsInterviewSteps.SetEcologicalFramework) = "Set eco framework"
    asStepStrings(clsInterviewSteps.SetBackGround) = "Set background data"
    asStepStrings(clsInterviewSteps.SaveModelResult) = "Manage model results"
    asStepStrings(clsInterviewSteps.ChooseSimulationScheme) = "Select simulation method"
    asStepStrings(clsInterviewSteps.ExportToFile) = "Export to file"
    asStepStrings(clsInterviewSteps.SetThreeDViewerOptions) = "3D Viewer Controls"
    asStepStrings(clsInterviewSteps.ChooseHelperAnalytes) = "Choose helper data"
    asStepStrings(clsInterviewSteps.AssessHelperAnalytes) = "Assess helper data"
    asStepStrings(clsInterviewSteps.EditUserDefinedModel) = "Edit my model"
    asStepStrings(clsInterviewSteps.DrawElevationPlot) = "Draw elevation"
    asStepStrings(clsInterviewSteps.MapAlgebra) = "Select map function"
    asStepStrings(clsInterviewSteps.PostProcessGeostatisticalSimulations) = "Post process results"
    asStepStrings(clsInterviewSteps.SmoothingDataParameters) = "Set smoothing parameters"
    asStepStrings(clsInterviewSteps.SetDecisionThresholdType) = "Set decision threshold type"
    asStepStrings(clsInterviewSteps.ResultDocumentation) = "Autodocumentation"

    clsStepActivities = Nothing

  End Sub

  ''' <summary>
  ''' Shows the parameter form for the selection state's current step and sets which of its controls
  ''' are visible and where some of them sit. It hides the placeholder form, swaps the current step
  ''' form in the step-forms object, hiding the previous one, makes the new one visible, repositions
  ''' it, and then applies per-step visibility rules. Under On Error Resume Next a failing control
  ''' assignment is skipped and the remaining assignments still run.
  ''' </summary>
  Public Sub SetVisiblePropertiesForStepID(ByRef aclsSelectionState As clsSelectionState, _
    ByRef abPooledContaminants As Boolean, _
    ByRef alSampleChoice As Integer, _
    ByRef alMethodForChoosingNumberOfSamples As Integer, _
    ByRef aclsCurrentMARSSIMSampleDesign As clsMARSSIMSampleDesign, ByRef aclsCurrentLayerDesign As clsLayerDesign, _
    ByVal aclsStepForms As clsStepForms, ByVal alPictureContent As Integer, _
    ByRef aclsEnvironmentalPreferences As clsEnvironmentalPreferences)

    Dim bShowPolygonSummaries As Boolean
    Dim bHideFromList As Boolean
    Dim bLockedMARSSIMDesign As Boolean
    ' Left and top offsets for frames placed at a form's top-left corner; both are set to 8 below.
    Dim lLeft As Double
    Dim lTop As Double
    Dim bShowCombo As Boolean
    Dim bShowNarrowStep As Boolean
    Dim sglTopForParameters As Double
    ' Gap between stacked controls; set to 1 below and used both vertically and between a label
    ' and its text box.
    Dim sglVerticalSpacing As Double
    Dim sglHorizontalSpacing As Double

    Dim clsConstants As New clsSADAConstants

    On Error Resume Next

    ' The placeholder form is hidden before a real step form is shown.
    If aclsStepForms.DummyForm.Visible Then
      aclsStepForms.DummyForm.Visible = False
    End If

    Dim CurrentStepForm As Form
    ' Step forms are keyed by the step ID converted to a string, so step ID 5 is looked up with
    ' the key "5".
    CurrentStepForm = aclsStepForms.CollectionOfStepForms(CStr(aclsSelectionState.CurrentStep))

    ' The previous form is hidden only when a different form takes over, so showing the same step
    ' again leaves its form visible.
    If Not aclsStepForms.CurrentStepForm Is Nothing Then
      If CurrentStepForm IsNot aclsStepForms.CurrentStepForm Then
        aclsStepForms.CurrentStepForm.Visible = False
      End If
    End If

    ' The looked-up form becomes the step-forms object's current form, which the rest of this
    ' method uses and the next call compares against.
    aclsStepForms.CurrentStepForm = aclsStepForms.CollectionOfStepForms(CStr(aclsSelectionState.CurrentStep))

    lLeft = 8
    lTop = 8

    sglVerticalSpacing = 1
    sglHorizontalSpacing = 1

    With aclsStepForms.CurrentStepForm
      ' frmOptions is shown through Show(); other forms get Visible set only when hidden, with the
      ' suppression flag raised for the duration of that change.
      Select Case aclsStepForms.CurrentStepForm.Name
        Case "frmOptions"
          aclsStepForms.CurrentStepForm.Show()
        Case Else
          If Not .Visible Then
            aclsStepForms.ParameterWindowLocationAndDimensionChangeIsSuppressed = True
            .Visible = True
            aclsStepForms.ParameterWindowLocationAndDimensionChangeIsSuppressed = False
          End If
      End Select
    End With

    ' Positioning and sizing run with the same flag raised, and the flag is cleared afterwards.
    aclsStepForms.ParameterWindowLocationAndDimensionChangeIsSuppressed = True
    aclsStepForms.PositionAndSizeFormAfterVisibleHasChanged(aclsStepForms.CurrentStepForm)
    aclsStepForms.ParameterWindowLocationAndDimensionChangeIsSuppressed = False

    With aclsSelectionState
      ' Per-step visibility rules; steps with no case, and ChooseSampleDesign, whose case is
      ' empty, keep their controls as they are.
      Select Case aclsSelectionState.CurrentStep
        Case clsInterviewSteps.SetMARSSIMSamplingParameters
          With aclsStepForms.SetMARSSIMSamplingParameters

            ' With no current MARSSIM design, the design counts as unlocked.
            If aclsCurrentMARSSIMSampleDesign Is Nothing Then
              bLockedMARSSIMDesign = False
            Else
              bLockedMARSSIMDesign = aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked
            End If
            .cmbMARSSIMSampleDesignList.Visible = True
            ' A locked design hides the class, statistical-test and grid-style choices and shows
            ' its description and the delete button instead. Example: locked gives
            ' frameSetMarssimClass hidden and cmdDelete visible; unlocked gives the reverse.
            .frameSetMarssimClass.Visible = Not bLockedMARSSIMDesign
            .optMarssimClassI.Visible = Not bLockedMARSSIMDesign
            .optMarssimClassII.Visible = Not bLockedMARSSIMDesign
            .optMarssimClassIII.Visible = Not bLockedMARSSIMDesign
            .frameSetMarssimClass.Left = .cmbMARSSIMSampleDesignList.Left

            .frameSetMARSSIMStatisticalTest.Visible = Not bLockedMARSSIMDesign
            .optMARSSIMSignTest.Visible = Not bLockedMARSSIMDesign
            .optMARSSIMWRSTest.Visible = Not bLockedMARSSIMDesign

            .cmbSimpleGridStyle.Visible = Not bLockedMARSSIMDesign

            .frameSetMARSSIMStatisticalTest.Left = .cmbMARSSIMSampleDesignList.Left

            ' Grid style is offered for unlocked designs whose Class III option is not checked.
            .frameSimpleGridStyle.Visible = Not .optMarssimClassIII.Checked And Not bLockedMARSSIMDesign
            .frameLockedMARSSIMDescription.Visible = bLockedMARSSIMDesign

            .frameLockedMARSSIMDescription.Left = .cmbMARSSIMSampleDesignList.Left

            .cmdShowMe.Visible = True
            .cmdDelete.Visible = bLockedMARSSIMDesign
            .cmbMARSSIMSampleDesignList.Visible = True

            .cmdHelp.Visible = True

          End With
        Case clsInterviewSteps.ChooseData
          With aclsStepForms.ChooseData
            ' Frames stack down from (8, 8) with a gap of 1. Example: a DateFrame 100 high puts
            ' Frame3 at top 109, and NonDetectFrame at 109 plus Frame3's height plus 1.
            .DateFrame.Left = lLeft
            .DateFrame.Top = lTop
            .DateFrame.Visible = True

            .Frame3.Left = lLeft
            .Frame3.Top = .DateFrame.Top + .DateFrame.Height + sglVerticalSpacing
            .Frame3.Visible = True
            .NonDetectFrame.Left = lLeft
            .NonDetectFrame.Top = .Frame3.Top + .Frame3.Height + sglVerticalSpacing

            .NonDetectFrame.Visible = True

            .cmdHelp.Left = lLeft
            .cmdHelp.Visible = True
            .Frame4.Visible = True
            .Command6.Visible = True
            .Command7.Visible = True

            .optAllDates.Visible = True
            .optDateRange.Visible = True
            .cmbRecentDates.Visible = True

            .optNonDetects_UseZero.Visible = True
            .optNonDetects_UseHalf.Visible = True
            .optNonDetects_UseFull.Visible = True

            .optDuplicateTie_UseMaximum.Visible = True
            .optDuplicateTie_UseMinimum.Visible = True
            .optDuplicateTie_UseAverage.Visible = True

            .optDuplicateData_UseAll.Visible = True
            .optDuplicateData_UseMostRecent.Visible = True
            .optDuplicateData_UseMostRecentDetect.Visible = True
            .optDuplicateData_UseOnlyDetected.Visible = True

            .chkAssumeLogNormal.Visible = True

          End With
        Case clsInterviewSteps.SetLISAParameters
          With aclsStepForms.SetLISAParameters

            .lblLISAMainCaption.Visible = True
            .frameLISAChoice.Visible = True
            .frameLISAChoice.Left = lLeft
            ' LISA controls stack under the caption label: the choice frame one gap below it, then
            ' the search-radius label one gap below the frame.
            .frameLISAChoice.Top = .lblLISAMainCaption.Top + .lblLISAMainCaption.Height + sglVerticalSpacing
            .optGearysC.Visible = True
            .optMoransI.Visible = True
            .optRipleysK.Visible = True
            .lblLISASearchRadius.Left = lLeft
            .lblLISASearchRadius.Top = .frameLISAChoice.Top + .frameLISAChoice.Height + sglVerticalSpacing
            ' The text box's left edge is the label's right edge plus the spacing value, keeping
            ' it on the label's row.
            .txtLISASearchRadius.Left = .lblLISASearchRadius.Left + .lblLISASearchRadius.Width + sglVerticalSpacing
            .txtLISASearchRadius.Top = .lblLISASearchRadius.Top


            ' The help button goes one gap below the search-radius row, at the left margin.
            .cmdStepHelp.Top = .lblLISASearchRadius.Top + .lblLISASearchRadius.Height + sglVerticalSpacing
            .cmdStepHelp.Left = lLeft
            .cmdStepHelp.Visible = True

            .lblLISASearchRadius.Visible = True
            .txtLISASearchRadius.Visible = True
          End With

        Case clsInterviewSteps.CrossValidate
          ' The cross-validation frame sits at the top-left offset (8, 8).
          aclsStepForms.CrossValidate.frameCrossValidation.Left = lLeft
          aclsStepForms.CrossValidate.frameCrossValidation.Top = lTop
          aclsStepForms.CrossValidate.frameCrossValidation.Visible = True
          aclsStepForms.CrossValidate.cmdCrossValidate.Visible = True
          aclsStepForms.CrossValidate.optPlotAbsoluteError.Visible = True
          aclsStepForms.CrossValidate.optPlotError.Visible = True
          aclsStepForms.CrossValidate.optPlotPercentageError.Visible = True
          aclsStepForms.CrossValidate.cmdHelp.Visible = True

        Case clsInterviewSteps.SetDecisionCriteria
          With aclsStepForms.SetDecisionCriteria
            .optBlockScale.Visible = True
            .optSiteScale.Visible = True
            ' Backfill concentration inputs appear only when contaminants are not pooled; for
            ' pooled contaminants their visibility is left unchanged.
            If Not abPooledContaminants Then
              .lblBackfillConcentration.Visible = True
              .txtPostRemedial.Visible = True
            End If
            .lblDensity.Visible = True
            .txtDensity.Visible = True

            .chkCalculateOverburden.Visible = True

            .lblBenchingAngle.Visible = True
            .txtBenchingAngle.Visible = True
            .frameEngineeringConsiderations.Visible = True
            .frameDecisionScale.Visible = True
          End With

        Case clsInterviewSteps.SetEcologicalFramework
          With aclsStepForms.SetEcologicalFramework
            .fEcoDecisionFrame.Left = lLeft
            .fEcoDecisionFrame.Top = lTop
            .fEcoDecisionFrame.Visible = True
            .optEcoDecisionBenchmarkBased.Visible = True
            .optEcoDecisionDoseBased.Visible = True
            .txtDoseCriteria.Visible = True
            .cmdHelp.Visible = True
          End With

        Case clsInterviewSteps.FormatPicture
          ' FormatPicture hands positioning and visibility to its own form, passing the picture
          ' content and the item that form has chosen for formatting.
          aclsStepForms.FormatPicture.SetFormsVisibleAndPositionProperties(alPictureContent, aclsStepForms.FormatPicture.mlItemToBeFormatted)

        Case clsInterviewSteps.SetCorrelationModel
          With aclsStepForms.SetCorrelationModelingParameters
            .TypeOfVariogramFrame.Visible = True
            .ExperimentalVariographyFrame.Visible = True
            .CorrelationModelingFrame.Visible = True
            .cmdRose.Visible = True
            .cmbCutoff.Visible = True
            .cmdEditIndicatorCutoffs.Visible = True
            .lblExperimentalVariogram.Visible = True
            .cmbDirection.Visible = True
            .grdVariographyParameters.Visible = True
            .lblCorrelationModel.Visible = True
            .cmbFirstCorrelationModel.Visible = True
            .cmbSecondCorrelationModel.Visible = True
            .grdCorrelationModelParameters.Visible = True
            .lblNugget.Visible = True
            .txtNugget.Visible = True
            .cmdVariogramAutoFit.Visible = True
            .cmdShowCorrelationModeling.Visible = True
          End With


        Case clsInterviewSteps.SetBlockDesign
          With aclsStepForms.SetGridSpecs
            .frameGridSpec.Visible = True
            .optSpecifyGridByNumber.Visible = True
            .optSpecifyGridBySize.Visible = True
            .lblEasting.Visible = True
            .lblNorthing.Visible = True
            .txtSizeEasting.Visible = True
            .txtSizeNorthing.Visible = True
            .txtNumberEasting.Visible = True
            .txtNumberNorthing.Visible = True
            .cmdShowGrid.Visible = True
            sglTopForParameters = sglTopForParameters + sglVerticalSpacing + .frameGridSpec.Height
          End With


        Case clsInterviewSteps.ChooseInterpolationScheme
          With aclsStepForms.ChooseInterpolationScheme
            .cmbInterpolationMethod.Visible = True
            bShowCombo = False
            ' Outside simulation interviews the controls follow the GUI interpolation choice;
            ' inside them they follow the simulation choice.
            If Not aclsSelectionState.interview = clsInterviewTypes.GeostatisticalSimulationInterview Then
              ' Indicator cokriging, cokriging, indicator kriging and ordinary kriging show the
              ' indicator-kriging parameter frame, placed one gap below the method combo.
              If aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.IndicatorCokriging _
              Or aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Cokriging _
              Or aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.IndicatorKriging _
              Or aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Ordinarykriging Then
                bShowCombo = True
              End If

              If bShowCombo Then
                .frameIKParameters.Top = .cmbInterpolationMethod.Top + .cmbInterpolationMethod.Height + sglVerticalSpacing
              End If


              ' Each scheme-specific group is visible only when its scheme is selected, so
              ' switching schemes hides the previous scheme's group. Example: with inverse
              ' distance selected, grpInversePower shows while grpNNExaggerations and the
              ' stored-result controls hide.
              .grpInversePower.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.InverseDistance)
              .grpNNExaggerations.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.NearestNeighbor)

              .grpStoredResults.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.UseStoredResult)
              .cmbStoredModels.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.UseStoredResult)
              .lblStoredModel.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.UseStoredResult)

              ' The percentile box and the use-for-all-contaminants check follow the same flag as
              ' the parameter frame.
              .frameIKParameters.Visible = bShowCombo
              ._lblIKParameters_0.Visible = bShowCombo
              ._lblIKParameters_2.Visible = bShowCombo
              ._lblIKParameters_3.Visible = bShowCombo
              .txtPercentile.Visible = bShowCombo

              .chkUseForAllContaminants.Visible = bShowCombo
              ' Cokriging alone shows the cokriging type, transform and intrinsic-option groups;
              ' indicator cokriging does not.
              .grpTypeOfCoKriging.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Cokriging)
              .grpCokrigingTransform.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Cokriging)
              .grpIntrinisicOption.Visible = (aclsSelectionState.GUISelectedInterpolationChoice = clsGeospatialConstants.Cokriging)

            Else
              ' Simulation interviews show the stored-result controls only for a stored simulation
              ' and hide the indicator-kriging frame in every case.
              .grpStoredResults.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
              .cmbStoredModels.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
              .lblStoredModel.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
              .frameIKParameters.Visible = False
              bShowNarrowStep = (aclsEnvironmentalPreferences.ShowAdvancedSimulationOptions) _
                    And Not (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            End If

          End With

        Case clsInterviewSteps.ChooseSimulationScheme

          With aclsStepForms.ChooseSimulationScheme
            .cmbInterpolationMethod.Visible = True
            bShowCombo = False

            ' Stored-result controls and modelling controls are complements: a stored simulation
            ' shows the stored-model list and hides the number of simulations and the advanced
            ' button.
            .grpStoredResults.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            .cmbStoredModels.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            .lblStoredModel.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)

            .grboxModelingOptions2.Visible = Not (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            .lblNumberOfGeostatisticalSimulations.Visible = Not (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            .txtNumberOfGeostatisticalSimulations.Visible = Not (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            .cmdAdvanced.Visible = Not (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)

            ' Advanced options need both the preference and a non-stored simulation. Example:
            ' preference on with Gaussian simulation shows them; preference on with a stored
            ' result hides them.
            bShowNarrowStep = aclsEnvironmentalPreferences.ShowAdvancedSimulationOptions _
                And Not (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.UseStoredResult)
            .grpAdvanceSimulationOptions.Visible = bShowNarrowStep


            ' Minimum and maximum simulated values apply to Gaussian simulation; their labels
            ' follow the text boxes' visibility.
            .txtMinimumSimulatedValue.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.GaussianSimulation)
            .txtMaximumSimulatedValue.Visible = (aclsSelectionState.GUISelectedSimulationChoice = clsGeospatialConstants.GaussianSimulation)
            .lblMinSimVal.Visible = .txtMinimumSimulatedValue.Visible
            .lblMaximumSimulatedValue.Visible = .lblMinSimVal.Visible


            .cmbMiddleOption.Visible = bShowNarrowStep
            .cmbMaxDataOption.Visible = bShowNarrowStep
            .lblLowerTailOption.Visible = bShowNarrowStep
            .lblMaxDataValue.Visible = bShowNarrowStep
            .lblMiddleOption.Visible = bShowNarrowStep
            .lblMinimumDataValue.Visible = bShowNarrowStep
            .lblUpperTailOption.Visible = bShowNarrowStep
            .txtLowerTailParameter.Visible = bShowNarrowStep
            .txtMaxDataValue.Visible = bShowNarrowStep
            .txtMiddleParameter.Visible = bShowNarrowStep
            .txtMinDataValue.Visible = bShowNarrowStep
            .lblCustom.Visible = bShowNarrowStep
            .lblwpar.Visible = bShowNarrowStep

            ' cmdAdvanced sits one gap below the advanced group when the preference is on,
            ' otherwise one gap below the modelling-options group.
            If aclsEnvironmentalPreferences.ShowAdvancedSimulationOptions Then
              .cmdAdvanced.Top = .grpAdvanceSimulationOptions.Top + .grpAdvanceSimulationOptions.Height + sglVerticalSpacing
            Else
              .cmdAdvanced.Top = .grboxModelingOptions2.Top + .grboxModelingOptions2.Height + sglVerticalSpacing
            End If

          End With

        Case clsInterviewSteps.SetSearchNeighborHood
          With aclsStepForms.SetSearchNeighborHood
            ' Pooled contaminants get the pooled search group; otherwise the radii, angle and
            ' search-design controls show. The other set's visibility is not changed here.
            If abPooledContaminants Then
              .grpBoxPooled.Visible = True

            Else
              .grpRadii.Visible = True
              .grpSearchAngles.Visible = True

              .SearchDesignFrame.Visible = True
            End If
          End With
        Case clsInterviewSteps.ChooseCostValues
          With aclsStepForms.ChooseCostValues
            .CostInformationFrame.Visible = True
            .txtCostPerContaminatedUnitVolume.Visible = True
            .txtCostPerOverburdenUnitVolume.Visible = True
            .lblOverbudernCost.Visible = True
            .lblCost.Visible = True
            .lblCostExplanation.Visible = True

          End With
        Case clsInterviewSteps.ChooseSampleDesign
        Case clsInterviewSteps.SaveModelResult
          With aclsStepForms.StepSaveModelResult
            ' Simulation interviews get the simulation-result combo and its save and delete
            ' buttons; other interviews get the model save and convert buttons, so exactly one set
            ' is visible.
            .cmbSimulationResult.Visible = (aclsSelectionState.interview = clsInterviewTypes.GeostatisticalSimulationInterview)
            .lblSimulationResult.Visible = .cmbSimulationResult.Visible
            .cmdDeleteSimulationResult.Visible = .cmbSimulationResult.Visible
            .cmdSaveSimulationResult.Visible = .cmbSimulationResult.Visible
            .cmdSaveModelResults.Visible = Not (aclsSelectionState.interview = clsInterviewTypes.GeostatisticalSimulationInterview)
            .cmdConvertToUserDefined.Visible = .cmdSaveModelResults.Visible
          End With
        Case clsInterviewSteps.SetGISLayers
          With aclsStepForms.SetGISLayers
            ' The GIS layer form sets its own controls from the layer currently selected in the
            ' global GIS collection.
            .SetVisiblePropertiesForControls(modGlobalVariables.gcolGISInternals.CurrentlySelectedGISLayer)
          End With
        Case clsInterviewSteps.SetEmptyFileExtents
          With aclsStepForms.SetEmptyFileExtents

            ' bShowCombo here means stored site boundaries replace the empty-plot extent inputs:
            ' results-gallery media, MARSSIM data analysis, or a new-sample interview on the
            ' MARSSIM grid design whose current design is locked. AndAlso stops before reading the
            ' design when it is Nothing.
            bShowCombo = aclsSelectionState.MediaType = clsMediaTypes.ResultsGalleryMedia _
            OrElse aclsSelectionState.AnalysisType = clsAnalysisTypeConstants.MARSSIMDataAnalysis _
            OrElse (aclsSelectionState.interview = clsInterviewTypes.NewSampleInterview AndAlso aclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign _
                AndAlso aclsCurrentMARSSIMSampleDesign IsNot Nothing AndAlso aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked)

            ' The layer design's HideFromList flag chooses the stored vertical layers over the
            ' layering box.
            bHideFromList = aclsCurrentLayerDesign.HideFromList

            bShowPolygonSummaries = .PolygonSummariesShouldBeShown(aclsCurrentLayerDesign, aclsSelectionState.MediaType, aclsSelectionState.AnalysisType, aclsSelectionState.interview, aclsCurrentMARSSIMSampleDesign, aclsSelectionState.GUISelectedSampleChoice)

            ' Each pair of frames is complementary, with one of the two visible. Example:
            ' bShowCombo True hides EmptyPlotExtentFrame and shows grpStoredSiteBoundaries.
            .EmptyPlotExtentFrame.Visible = Not bShowCombo
            .grpStoredSiteBoundaries.Visible = Not .EmptyPlotExtentFrame.Visible

            .frameLayeringBox.Visible = Not bHideFromList
            .grpStoredVerticalLayers.Visible = Not .frameLayeringBox.Visible

            .SpaceDefinitionsFrame.Visible = Not bShowPolygonSummaries
            .grpStoredPolygons.Visible = Not .SpaceDefinitionsFrame.Visible

            ' The click-to-edit hints show alongside the stored polygon or layer lists, except
            ' under MARSSIM data analysis or the locked MARSSIM grid design, where the lists show
            ' without the hints.
            ._lblClickToEdit_0.Visible = (bShowPolygonSummaries _
                                        And Not (aclsSelectionState.AnalysisType = clsAnalysisTypeConstants.MARSSIMDataAnalysis _
                                        OrElse (aclsSelectionState.interview = clsInterviewTypes.NewSampleInterview AndAlso aclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign _
                                        AndAlso aclsCurrentMARSSIMSampleDesign IsNot Nothing AndAlso aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked)))

            ._lblClickToEdit_3.Visible = (bHideFromList _
                                        And Not (aclsSelectionState.AnalysisType = clsAnalysisTypeConstants.MARSSIMDataAnalysis _
                                        OrElse (aclsSelectionState.interview = clsInterviewTypes.NewSampleInterview AndAlso aclsSelectionState.GUISelectedSampleChoice = clsSampleDesigns.MarssimGridSampleDesign _
                                        AndAlso aclsCurrentMARSSIMSampleDesign IsNot Nothing AndAlso aclsCurrentMARSSIMSampleDesign.MARSSIMDesignWasLocked)))

            .chkShowOnlyActivePolygons.Visible = True
            ' Restricting to selected data is offered only when polygon summaries are not shown.
            .chkUseOnlySelectedData.Visible = Not bShowPolygonSummaries
            .frameElevation.Visible = True
            .cmbElevationSelection.Visible = True

            .cmdStepHelp.Visible = True


          End With

      End Select
    End With

  End Sub
  ''' <summary>
  ''' Creates the constants object and fills the caption table; SetInterviewInformation reads both,
  ''' so construction is what makes an instance ready to build interviews.
  ''' </summary>
  Public Sub New()
    mclsSADAConstants = New clsSADAConstants
    SetupFullSetOfStepStrings(msFullSetOfStepStrings, mclsSADAConstants)
  End Sub
End Class
