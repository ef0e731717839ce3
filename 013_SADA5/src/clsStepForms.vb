''' <summary>
''' Creates one instance of every wizard step form in the constructor and registers each in a keyed
''' Collection, whose key is the step's interview-step number as text, so callers can hide all of
''' them in one pass or reach one by step. Typed properties return the form in their own field; most
''' setters also re-register the new form under its key, while five only replace the field. One
''' shared rectangle holds the position and size every step window should take: one method stores it
''' unless a flag freezes it, and another applies it to a form.
''' </summary>
Public Class clsStepForms

  ''' <summary>
  ''' Rectangle is a structure held directly in this field, so the assignments in
  ''' SetStepFormWindowSizeAndLocationForAllStepWindows change it in place; X and Y become Left and
  ''' Top, and the 100 by 200 size at the origin applies until the first store.
  ''' </summary>
  Public ParameterWindowLocationAndDimension As New System.Drawing.Rectangle(0, 0, 100, 200)
  ''' <summary>
  ''' While True, SetStepFormWindowSizeAndLocationForAllStepWindows returns without storing, so the
  ''' last saved rectangle survives; PositionAndSizeFormAfterVisibleHasChanged ignores this flag and
  ''' still applies whatever is stored.
  ''' </summary>
  Public ParameterWindowLocationAndDimensionChangeIsSuppressed As Boolean = False

    ''' <summary>
    ''' Read only in the constructor, to fetch the interview-step constants.
    ''' </summary>
    Private mclsSADAConstants As New clsSADAConstants

  ''' <summary>
  ''' One field per step form; each holds the instance created in the constructor until a property
  ''' setter replaces it.
  ''' </summary>
  Private mfrmStepChooseHelperAnalytes As frmStepChooseHelperAnalytes
  Private mfrmStepAssessHelperData As frmStepAssessHelperData
  Private mfrmStepDummyForm As frmStepDummyForm
  Private mfrmStepGridSpecs As frmStepGridSpecs
  Private mfrmStepDataEntry As frmStepDataEntry
  Private mfrmStepSetGISLayers As frmStepSetGISLayers
  Private mfrmStepInterpolationChoice As frmStepChooseInterpolation
  Private mfrmStepSampleDesign As frmStepSampleDesign
  Private mfrmStepSearchNeighborhood As frmStepSearchNeighborhood
  Private mfrmStepCrossValidation As frmStepCrossValidation
  Private mfrmStepFormat As frmStepFormat
  Private mfrmExportToFile As frmStepExportToFile
  Private mfrmStepDecisionFramework As frmStepDecisionFramework
  Private mfrmStepCost As frmStepCost
  ''' <summary>
  ''' DrawUserDefinedModel, DrawStoredModel and DrawElevationPlot are three separate instances of
  ''' the same form type, each registered under its own step key.
  ''' </summary>
  Private mfrmDrawUserDefinedModel As frmStepDrawGriddedData
  Private mfrmStepEmptyFileExtents As frmStepEmptyFileExtents
  Private mfrmStepLISAStepParameters As frmStepLISAStepParameters
  ''' <summary>
  ''' These fields, with mfrmStepDummyForm above, hold five distinct frmStepDummyForm instances
  ''' under different step keys, so only the key tells them apart in the collection.
  ''' </summary>
  Private mfrmStepDrawEmpty As frmStepDummyForm
  Private mfrmStepSetupGeoBayesianModel As frmStepDummyForm
  Private mfrmStepSoftDataSupport As frmStepDummyForm
  Private mfrmStepExecute As frmStepExecute
  Private mfrmStepShowResultsGallery As frmStepDummyForm
  Private mfrmStepSetupMarssimSampling As frmStepSetupMarssimSampling
  Private mfrmStepEcologicalFramework As frmStepEcologicalFramework
  Private mfrmStepCorrelationParameters As frmStepCorrelationModeling
  Private mfrmStepSaveModelResult As frmStepSaveModelResult
  Private mfrmStepSimulationChoice As frmStepSimulationChoice
  Private mfrmStepEditUserModel As frmStepEditUserModel
  Private mfrmDrawStoredModel As frmStepDrawGriddedData
  Private mfrmDrawElevationPlot As frmStepDrawGriddedData
  Private mfrmStepThreeDViewerOptions As frmStepThreeDOptions
  Private mfrmStepMapAlgebra As frmStepMapAlgebra
  Private mfrmStepPostProcessSimulations As frmStepPostProcessSimulations
  Private mfrmStepSmoothingDataParameters As frmStepBoreholeSmoothing
  Private mfrmStepSetDecisionThresholdType As frmStepDecisionThreshold
  Private mfrmStepResultDocumentation As frmStepResultDocumentation

  ''' <summary>
  ''' Maps each step number, as a string, to its registered form; it is the set that
  ''' HideAllTheStepForms walks and CollectionOfStepForms hands out.
  ''' </summary>
  Private mcolForms As New Collection

  ''' <summary>
  ''' Read and written only through CurrentStepForm; it stays Nothing until assigned, and nothing
  ''' here checks that it is one of the registered forms.
  ''' </summary>
  Private mfrmCurrentStepForm As System.Windows.Forms.Form

  ''' <summary>
  ''' The four arguments are only read, even though they are passed ByRef. Example: calling with 10,
  ''' 20, 300, 400 makes the shared rectangle (10, 20, 300, 400), and the next
  ''' PositionAndSizeFormAfterVisibleHasChanged call moves a form there.
  ''' </summary>
  Public Sub SetStepFormWindowSizeAndLocationForAllStepWindows(ByRef alLeft As Integer, ByRef alTop As Integer, _
                                                               ByRef alWidth As Integer, ByRef alHeight As Integer)
    ' Each time that we move to a new step, the form is first repositioned,
    ' and then we modify the position, if necessary/
    ' To keep all of the windows in the same place, we have to first store the current Left and Top in a public
    ' variable, and then assign those values to the new step.

    If ParameterWindowLocationAndDimensionChangeIsSuppressed = True Then Exit Sub

    ' Each member is written separately, with no range check, so zero or negative sizes are stored
    ' as given.
    ParameterWindowLocationAndDimension.X = alLeft
    ParameterWindowLocationAndDimension.Y = alTop
    ParameterWindowLocationAndDimension.Width = alWidth
    ParameterWindowLocationAndDimension.Height = alHeight
  End Sub

  ''' <summary>
  ''' Copies the shared rectangle onto the form whether or not storing is suppressed; a form passed
  ''' as Nothing fails on the first assignment.
  ''' </summary>
  Public Sub PositionAndSizeFormAfterVisibleHasChanged(ByRef afrmForm As System.Windows.Forms.Form)
    ' This code is necessary to set the position of the windows if it has changed.
    afrmForm.Left = ParameterWindowLocationAndDimension.X
    afrmForm.Top = ParameterWindowLocationAndDimension.Y
    ' Position is set before size, so the form moves to its new top-left corner first and then
    ' takes the stored width and height.
    afrmForm.Width = ParameterWindowLocationAndDimension.Width
    afrmForm.Height = ParameterWindowLocationAndDimension.Height
  End Sub

  ''' <summary>
  ''' Only forms in the collection are hidden; a form held just in a field, such as one assigned
  ''' through a setter that does not register, keeps its visibility.
  ''' </summary>
  Public Sub HideAllTheStepForms()
    Dim afrmForm As System.Windows.Forms.Form

    ' Hide all of the STEP forms.
    For Each afrmForm In mcolForms
      ' Hiding does not close or dispose the form, so it keeps its state and can be shown again.
      afrmForm.Visible = False
    Next
  End Sub

  ''' <summary>
  ''' Collection keys must be strings, hence the conversion. Adding a key that is already present
  ''' replaces the form.
  ''' </summary>
  Private Sub AddFormToCollection(ByVal afrmFormToAdd As System.Windows.Forms.Form, ByVal alStepId As Integer)

    Dim strStepID As String
    strStepID = CStr(alStepId)
    ' The Remove-then-Add pair keeps one entry per step: registering a second form under step 7
    ' removes the entry keyed "7" and adds the new form, which then comes last in iteration order.
    ' If two step constants had the same value, the later registration would replace the earlier
    ' one.
    If mcolForms.Contains(strStepID) Then mcolForms.Remove(strStepID)
    ' Adding a key that is already present raises an error, which is why the removal above must
    ' come first.
    mcolForms.Add(afrmFormToAdd, strStepID)
  End Sub

  ''' <summary>
  ''' Returns the class's own collection object, so items a caller adds or removes change what
  ''' HideAllTheStepForms hides; lookups must use the CStr form of the step number, such as "7" for
  ''' step 7.
  ''' </summary>
  Public ReadOnly Property CollectionOfStepForms() As Collection
    Get
      CollectionOfStepForms = mcolForms
    End Get
  End Property

  ''' <summary>
  ''' The setter only stores the reference; it neither shows, positions nor registers the form.
  ''' </summary>
  Public Property CurrentStepForm() As System.Windows.Forms.Form
    Get
      CurrentStepForm = mfrmCurrentStepForm
    End Get
    Set(ByVal Value As System.Windows.Forms.Form)
      mfrmCurrentStepForm = Value
    End Set
  End Property

  Public Property PostProcessSimulations() As frmStepPostProcessSimulations
    Get
      Return mfrmStepPostProcessSimulations
    End Get
    Set(ByVal Value As frmStepPostProcessSimulations)
      mfrmStepPostProcessSimulations = Value
      ' Replaces whatever form the post-processing step key held, so the field and the collection
      ' entry name the same instance afterwards.
      AddFormToCollection(mfrmStepPostProcessSimulations, clsInterviewSteps.PostProcessGeostatisticalSimulations)
    End Set
  End Property

  ''' <summary>
  ''' This setter changes only the field; the collection keeps the form the constructor registered
  ''' under ResultDocumentation, so hiding and key lookups still reach that earlier instance.
  ''' </summary>
  Public Property ResultDocumentation() As frmStepResultDocumentation
    Get
      Return mfrmStepResultDocumentation
    End Get
    Set(ByVal Value As frmStepResultDocumentation)
      mfrmStepResultDocumentation = Value
    End Set
  End Property

  ''' <summary>
  ''' As with ResultDocumentation, the collection entry for SetDecisionThresholdType stays on the
  ''' constructor's form when this setter runs.
  ''' </summary>
  Public Property StepSetDecisionThresholdType() As frmStepDecisionThreshold
    Get
      Return mfrmStepSetDecisionThresholdType
    End Get
    Set(ByVal Value As frmStepDecisionThreshold)
      mfrmStepSetDecisionThresholdType = Value
    End Set
  End Property

  ''' <summary>
  ''' The form is registered under SmoothingDataParameters only in the constructor; this setter
  ''' leaves that entry unchanged.
  ''' </summary>
  Public Property StepBoreHoleSmoothing() As frmStepBoreholeSmoothing
    Get
      Return mfrmStepSmoothingDataParameters
    End Get
    Set(ByVal Value As frmStepBoreholeSmoothing)
      mfrmStepSmoothingDataParameters = Value
    End Set
  End Property

  ''' <summary>
  ''' The setter leaves the MapAlgebra collection entry on the constructor's form.
  ''' </summary>
  Public Property StepMapAlgebra() As frmStepMapAlgebra
    Get
      Return mfrmStepMapAlgebra
    End Get
    Set(ByVal Value As frmStepMapAlgebra)
      mfrmStepMapAlgebra = Value
    End Set
  End Property

  ''' <summary>
  ''' The setter leaves the DrawElevationPlot entry unchanged, while DrawUserDefinedModel and
  ''' DrawStoredModel re-register their forms.
  ''' </summary>
  Public Property DrawElevationPlot() As frmStepDrawGriddedData
    Get
      Return mfrmDrawElevationPlot
    End Get
    Set(ByVal Value As frmStepDrawGriddedData)
      mfrmDrawElevationPlot = Value
    End Set
  End Property

  ''' <summary>
  ''' From here to the end every setter re-registers the new form under its step key, so the field
  ''' and the collection agree after each assignment.
  ''' </summary>
  Public Property StepSaveModelResult() As frmStepSaveModelResult
    Get
      Return mfrmStepSaveModelResult
    End Get
    Set(ByVal Value As frmStepSaveModelResult)
      mfrmStepSaveModelResult = Value
      AddFormToCollection(mfrmStepSaveModelResult, clsInterviewSteps.SaveModelResult)
    End Set
  End Property


  Public Property EditUserModel() As frmStepEditUserModel
    Get
      Return mfrmStepEditUserModel
    End Get
    Set(ByVal Value As frmStepEditUserModel)
      mfrmStepEditUserModel = Value
      AddFormToCollection(mfrmStepEditUserModel, clsInterviewSteps.EditUserDefinedModel)
    End Set
  End Property

  ''' <summary>
  ''' Registered under the SetBlockDesign step, not a key named after grid specs, so a lookup by
  ''' step must use that constant.
  ''' </summary>
  Public Property SetGridSpecs() As frmStepGridSpecs
    Get
      SetGridSpecs = mfrmStepGridSpecs
    End Get
    Set(ByVal Value As frmStepGridSpecs)
      Me.mfrmStepGridSpecs = Value
      Me.AddFormToCollection(Me.mfrmStepGridSpecs, clsInterviewSteps.SetBlockDesign)
    End Set
  End Property

  Public Property AssessHelperData() As frmStepAssessHelperData
    Get
      AssessHelperData = mfrmStepAssessHelperData
    End Get
    Set(ByVal Value As frmStepAssessHelperData)
      mfrmStepAssessHelperData = Value
      AddFormToCollection(mfrmStepAssessHelperData, clsInterviewSteps.AssessHelperAnalytes)
    End Set
  End Property

  Public Property ChooseHelperAnalytes() As frmStepChooseHelperAnalytes
    Get
      ChooseHelperAnalytes = mfrmStepChooseHelperAnalytes
    End Get
    Set(ByVal Value As frmStepChooseHelperAnalytes)
      mfrmStepChooseHelperAnalytes = Value
      AddFormToCollection(mfrmStepChooseHelperAnalytes, clsInterviewSteps.ChooseHelperAnalytes)
    End Set
  End Property

  Public Property ChooseData() As frmStepDataEntry
    Get
      ChooseData = mfrmStepDataEntry
    End Get
    Set(ByVal Value As frmStepDataEntry)
      mfrmStepDataEntry = Value
      AddFormToCollection(mfrmStepDataEntry, clsInterviewSteps.ChooseData)
    End Set
  End Property

  Public Property SetThreeDOptions() As frmStepThreeDOptions
    Get
      Return mfrmStepThreeDViewerOptions
    End Get
    Set(ByVal Value As frmStepThreeDOptions)
      mfrmStepThreeDViewerOptions = Value
      AddFormToCollection(mfrmStepThreeDViewerOptions, clsInterviewSteps.SetThreeDViewerOptions)
    End Set
  End Property

  Public Property SetGISLayers() As frmStepSetGISLayers
    Get
      SetGISLayers = mfrmStepSetGISLayers
    End Get
    Set(ByVal Value As frmStepSetGISLayers)
      mfrmStepSetGISLayers = Value
      AddFormToCollection(mfrmStepSetGISLayers, clsInterviewSteps.SetGISLayers)
    End Set
  End Property

  Public Property ChooseSimulationScheme() As frmStepSimulationChoice
    Get
      ChooseSimulationScheme = mfrmStepSimulationChoice
    End Get
    Set(ByVal Value As frmStepSimulationChoice)
      mfrmStepSimulationChoice = Value
      AddFormToCollection(mfrmStepSimulationChoice, clsInterviewSteps.ChooseSimulationScheme)
    End Set
  End Property

  Public Property ChooseInterpolationScheme() As frmStepChooseInterpolation
    Get
      ChooseInterpolationScheme = mfrmStepInterpolationChoice
    End Get
    Set(ByVal Value As frmStepChooseInterpolation)
      mfrmStepInterpolationChoice = Value
      AddFormToCollection(mfrmStepInterpolationChoice, clsInterviewSteps.ChooseInterpolationScheme)
    End Set
  End Property

  Public Property ChooseSampleDesign() As frmStepSampleDesign
    Get
      ChooseSampleDesign = mfrmStepSampleDesign
    End Get
    Set(ByVal Value As frmStepSampleDesign)
      mfrmStepSampleDesign = Value
      AddFormToCollection(mfrmStepSampleDesign, clsInterviewSteps.ChooseSampleDesign)
    End Set
  End Property

  Public Property SetSearchNeighborHood() As frmStepSearchNeighborhood
    Get
      SetSearchNeighborHood = mfrmStepSearchNeighborhood
    End Get
    Set(ByVal Value As frmStepSearchNeighborhood)
      mfrmStepSearchNeighborhood = Value
      AddFormToCollection(mfrmStepSearchNeighborhood, clsInterviewSteps.SetSearchNeighborHood)
    End Set
  End Property

  Public Property CrossValidate() As frmStepCrossValidation
    Get
      CrossValidate = mfrmStepCrossValidation
    End Get
    Set(ByVal Value As frmStepCrossValidation)
      mfrmStepCrossValidation = Value
      AddFormToCollection(mfrmStepCrossValidation, clsInterviewSteps.CrossValidate)
    End Set
  End Property

  Public Property ExportToFile() As frmStepExportToFile
    Get
      ExportToFile = mfrmExportToFile
    End Get
    Set(ByVal Value As frmStepExportToFile)
      mfrmExportToFile = Value
      Me.AddFormToCollection(mfrmExportToFile, clsInterviewSteps.ExportToFile)
    End Set
  End Property

  Public Property FormatPicture() As frmStepFormat
    ' If this property is used often, it might be better to
    ' use a data type as a key and return frmStepFormat0 or frmStepFormat1 or frmStepFormat2.
    Get
      FormatPicture = mfrmStepFormat
    End Get
    Set(ByVal Value As frmStepFormat)
      mfrmStepFormat = Value
      ' Registered under the FormatPicture step, so one frmStepFormat instance serves that step
      ' whatever data type is shown.
      Me.AddFormToCollection(mfrmStepFormat, clsInterviewSteps.FormatPicture)
    End Set
  End Property

  Public Property SetDecisionCriteria() As frmStepDecisionFramework
    Get
      SetDecisionCriteria = mfrmStepDecisionFramework
    End Get
    Set(ByVal Value As frmStepDecisionFramework)
      mfrmStepDecisionFramework = Value
      AddFormToCollection(mfrmStepDecisionFramework, clsInterviewSteps.SetDecisionCriteria)
    End Set
  End Property

  Public Property ChooseCostValues() As frmStepCost
    Get
      Return mfrmStepCost
    End Get
    Set(ByVal Value As frmStepCost)
      mfrmStepCost = Value
      AddFormToCollection(mfrmStepCost, clsInterviewSteps.ChooseCostValues)
    End Set
  End Property

  Public Property DrawStoredModel() As frmStepDrawGriddedData
    Get
      Return mfrmDrawStoredModel
    End Get
    Set(ByVal Value As frmStepDrawGriddedData)
      mfrmDrawStoredModel = Value
      Me.AddFormToCollection(mfrmDrawStoredModel, clsInterviewSteps.DrawStoredModel)
    End Set
  End Property

  Public Property DrawUserDefinedModel() As frmStepDrawGriddedData
    Get
      DrawUserDefinedModel = mfrmDrawUserDefinedModel
    End Get
    Set(ByVal Value As frmStepDrawGriddedData)
      Me.mfrmDrawUserDefinedModel = Value
      Me.AddFormToCollection(Me.mfrmDrawUserDefinedModel, clsInterviewSteps.DrawUserDefinedModel)
    End Set
  End Property

  Public Property SetEmptyFileExtents() As frmStepEmptyFileExtents
    Get
      Return mfrmStepEmptyFileExtents
    End Get
    Set(ByVal Value As frmStepEmptyFileExtents)
      mfrmStepEmptyFileExtents = Value
      Me.AddFormToCollection(mfrmStepEmptyFileExtents, clsInterviewSteps.SetEmptyFileExtents)
    End Set
  End Property
  Public Property SetLISAParameters() As frmStepLISAStepParameters
    Get
      Return mfrmStepLISAStepParameters
    End Get
    Set(ByVal Value As frmStepLISAStepParameters)
      mfrmStepLISAStepParameters = Value
      Me.AddFormToCollection(mfrmStepLISAStepParameters, clsInterviewSteps.SetLISAParameters)
    End Set
  End Property

  ''' <summary>
  ''' Each dummy-form property registers under its own key, so assigning one instance to two of them
  ''' leaves that instance in the collection twice; HideAllTheStepForms then simply hides it twice.
  ''' </summary>
  Public Property DrawEmptyPlot() As frmStepDummyForm
    Get
      Return mfrmStepDrawEmpty
    End Get
    Set(ByVal Value As frmStepDummyForm)
      mfrmStepDrawEmpty = Value
      Me.AddFormToCollection(mfrmStepDrawEmpty, clsInterviewSteps.DrawEmptyPlot)
    End Set
  End Property

  Public Property SetupGeoBayesianModel() As frmStepDummyForm
    Get
      Return mfrmStepSetupGeoBayesianModel
    End Get
    Set(ByVal Value As frmStepDummyForm)
      mfrmStepSetupGeoBayesianModel = Value
      Me.AddFormToCollection(mfrmStepSetupGeoBayesianModel, clsInterviewSteps.SetupGeoBayesianModel)
    End Set
  End Property

  Public Property SetSoftDataSupport() As frmStepDummyForm
    Get
      Return mfrmStepSoftDataSupport
    End Get
    Set(ByVal Value As frmStepDummyForm)
      mfrmStepSoftDataSupport = Value
      Me.AddFormToCollection(mfrmStepSoftDataSupport, clsInterviewSteps.SetSoftDataSupport)
    End Set
  End Property

  Public Property DummyForm() As frmStepDummyForm
    Get
      Return mfrmStepDummyForm
    End Get
    Set(ByVal Value As frmStepDummyForm)
      mfrmStepDummyForm = Value
      Me.AddFormToCollection(mfrmStepDummyForm, clsInterviewSteps.DummyForm)
    End Set
  End Property

  Public Property Execute() As frmStepExecute
    Get
      Return mfrmStepExecute
    End Get
    Set(ByVal Value As frmStepExecute)
      mfrmStepExecute = Value
      Me.AddFormToCollection(Me.mfrmStepExecute, clsInterviewSteps.Execute)
    End Set
  End Property

  Public Property ShowGalleryResultsStep() As frmStepDummyForm
    Get
      Return mfrmStepShowResultsGallery
    End Get
    Set(ByVal Value As frmStepDummyForm)
      mfrmStepShowResultsGallery = Value
      Me.AddFormToCollection(mfrmStepShowResultsGallery, clsInterviewSteps.ShowGalleryResultsStep)
    End Set
  End Property

  Public Property SetMARSSIMSamplingParameters() As frmStepSetupMarssimSampling
    Get
      Return mfrmStepSetupMarssimSampling
    End Get
    Set(ByVal Value As frmStepSetupMarssimSampling)
      mfrmStepSetupMarssimSampling = Value
      Me.AddFormToCollection(mfrmStepSetupMarssimSampling, clsInterviewSteps.SetMARSSIMSamplingParameters)
    End Set
  End Property

  Public Property SetEcologicalFramework() As frmStepEcologicalFramework
    Get
      Return mfrmStepEcologicalFramework
    End Get
    Set(ByVal Value As frmStepEcologicalFramework)
      mfrmStepEcologicalFramework = Value
      Me.AddFormToCollection(mfrmStepEcologicalFramework, clsInterviewSteps.SetEcologicalFramework)
    End Set
  End Property

  Public Property SetCorrelationModelingParameters() As frmStepCorrelationModeling
    Get
      Return mfrmStepCorrelationParameters
    End Get
    Set(ByVal Value As frmStepCorrelationModeling)
      mfrmStepCorrelationParameters = Value
      Me.AddFormToCollection(mfrmStepCorrelationParameters, clsInterviewSteps.SetCorrelationModel)
    End Set
  End Property

  ''' <summary>
  ''' Creates and registers every step form in a fixed order, which also fixes the order in which
  ''' HideAllTheStepForms visits them. Each form's constructor runs here, so its setup cost is paid
  ''' when this class is created; creating a form does not show it.
  ''' </summary>
  Public Sub New()
    Dim mclsInterviewSteps As SADA5.clsInterviewSteps

    mclsInterviewSteps = mclsSADAConstants.InterviewSteps

    ' Each pair below creates a form and registers it under its step, so the instance in the field
    ' and the one in the collection are the same object and property reads agree with key lookups.
    mfrmStepGridSpecs = New frmStepGridSpecs
    AddFormToCollection(mfrmStepGridSpecs, clsInterviewSteps.SetBlockDesign)
    mfrmStepDataEntry = New frmStepDataEntry
    AddFormToCollection(mfrmStepDataEntry, clsInterviewSteps.ChooseData)
    mfrmStepSetGISLayers = New frmStepSetGISLayers
    AddFormToCollection(mfrmStepSetGISLayers, clsInterviewSteps.SetGISLayers)
    mfrmStepInterpolationChoice = New frmStepChooseInterpolation
    AddFormToCollection(mfrmStepInterpolationChoice, clsInterviewSteps.ChooseInterpolationScheme)
    mfrmStepSimulationChoice = New frmStepSimulationChoice
    AddFormToCollection(mfrmStepSimulationChoice, clsInterviewSteps.ChooseSimulationScheme)
    mfrmStepSampleDesign = New frmStepSampleDesign
    AddFormToCollection(mfrmStepSampleDesign, clsInterviewSteps.ChooseSampleDesign)
    mfrmStepSearchNeighborhood = New frmStepSearchNeighborhood
    AddFormToCollection(mfrmStepSearchNeighborhood, clsInterviewSteps.SetSearchNeighborHood)
    mfrmStepCrossValidation = New frmStepCrossValidation
    AddFormToCollection(mfrmStepCrossValidation, clsInterviewSteps.CrossValidate)
    mfrmStepFormat = New frmStepFormat
    AddFormToCollection(mfrmStepFormat, clsInterviewSteps.FormatPicture)
    mfrmExportToFile = New frmStepExportToFile
    AddFormToCollection(mfrmExportToFile, clsInterviewSteps.ExportToFile)
    mfrmStepDecisionFramework = New frmStepDecisionFramework
    AddFormToCollection(mfrmStepDecisionFramework, clsInterviewSteps.SetDecisionCriteria)
    mfrmStepCost = New frmStepCost
    AddFormToCollection(mfrmStepCost, clsInterviewSteps.ChooseCostValues)
    ' First of three separate frmStepDrawGriddedData instances; the others are built for
    ' DrawStoredModel and DrawElevationPlot.
    mfrmDrawUserDefinedModel = New frmStepDrawGriddedData
    AddFormToCollection(mfrmDrawUserDefinedModel, clsInterviewSteps.DrawUserDefinedModel)
    mfrmStepEmptyFileExtents = New frmStepEmptyFileExtents
    AddFormToCollection(mfrmStepEmptyFileExtents, clsInterviewSteps.SetEmptyFileExtents)
    mfrmStepLISAStepParameters = New frmStepLISAStepParameters
    AddFormToCollection(mfrmStepLISAStepParameters, clsInterviewSteps.SetLISAParameters)
    ' First of the dummy-form instances, each created separately so every step key gets its own
    ' object.
    mfrmStepDrawEmpty = New frmStepDummyForm
    AddFormToCollection(mfrmStepDrawEmpty, clsInterviewSteps.DrawEmptyPlot)
    mfrmStepSetupGeoBayesianModel = New frmStepDummyForm
    AddFormToCollection(mfrmStepSetupGeoBayesianModel, clsInterviewSteps.SetupGeoBayesianModel)
    mfrmStepSoftDataSupport = New frmStepDummyForm
    AddFormToCollection(mfrmStepSoftDataSupport, clsInterviewSteps.SetSoftDataSupport)
    mfrmStepDummyForm = New frmStepDummyForm
    AddFormToCollection(mfrmStepDummyForm, clsInterviewSteps.DummyForm)
    mfrmStepExecute = New frmStepExecute
    AddFormToCollection(mfrmStepExecute, clsInterviewSteps.Execute)
    mfrmStepShowResultsGallery = New frmStepDummyForm
    AddFormToCollection(mfrmStepShowResultsGallery, clsInterviewSteps.ShowGalleryResultsStep)
    mfrmStepSetupMarssimSampling = New frmStepSetupMarssimSampling
    AddFormToCollection(mfrmStepSetupMarssimSampling, clsInterviewSteps.SetMARSSIMSamplingParameters)
    mfrmStepEcologicalFramework = New frmStepEcologicalFramework
    AddFormToCollection(mfrmStepEcologicalFramework, clsInterviewSteps.SetEcologicalFramework)
    mfrmStepCorrelationParameters = New frmStepCorrelationModeling
    AddFormToCollection(mfrmStepCorrelationParameters, clsInterviewSteps.SetCorrelationModel)
    mfrmStepSaveModelResult = New frmStepSaveModelResult
    AddFormToCollection(mfrmStepSaveModelResult, clsInterviewSteps.SaveModelResult)
    mfrmStepThreeDViewerOptions = New frmStepThreeDOptions
    AddFormToCollection(mfrmStepThreeDViewerOptions, clsInterviewSteps.SetThreeDViewerOptions)
    mfrmStepChooseHelperAnalytes = New frmStepChooseHelperAnalytes
    AddFormToCollection(mfrmStepChooseHelperAnalytes, clsInterviewSteps.ChooseHelperAnalytes)
    mfrmStepAssessHelperData = New frmStepAssessHelperData
    AddFormToCollection(mfrmStepAssessHelperData, clsInterviewSteps.AssessHelperAnalytes)
    mfrmStepEditUserModel = New frmStepEditUserModel
    AddFormToCollection(mfrmStepEditUserModel, clsInterviewSteps.EditUserDefinedModel)
    mfrmDrawStoredModel = New frmStepDrawGriddedData
    Me.AddFormToCollection(mfrmDrawStoredModel, clsInterviewSteps.DrawStoredModel)
    ' DrawElevationPlot, MapAlgebra, SmoothingDataParameters, SetDecisionThresholdType and
    ' ResultDocumentation get their only collection registration here, since their property
    ' setters do not register.
    mfrmDrawElevationPlot = New frmStepDrawGriddedData
    Me.AddFormToCollection(mfrmDrawElevationPlot, clsInterviewSteps.DrawElevationPlot)
    mfrmStepMapAlgebra = New frmStepMapAlgebra
    Me.AddFormToCollection(mfrmStepMapAlgebra, clsInterviewSteps.MapAlgebra)
    mfrmStepPostProcessSimulations = New frmStepPostProcessSimulations
    Me.AddFormToCollection(mfrmStepPostProcessSimulations, clsInterviewSteps.PostProcessGeostatisticalSimulations)
    mfrmStepSmoothingDataParameters = New frmStepBoreholeSmoothing
    Me.AddFormToCollection(mfrmStepSmoothingDataParameters, clsInterviewSteps.SmoothingDataParameters)
    mfrmStepSetDecisionThresholdType = New frmStepDecisionThreshold
    Me.AddFormToCollection(mfrmStepSetDecisionThresholdType, clsInterviewSteps.SetDecisionThresholdType)
    mfrmStepResultDocumentation = New frmStepResultDocumentation
    Me.AddFormToCollection(mfrmStepResultDocumentation, clsInterviewSteps.ResultDocumentation)

    ' Only the local reference is cleared; the forms and the collection built above are kept by
    ' the fields.
    mclsInterviewSteps = Nothing

  End Sub
End Class
