Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module modGeneralModeling

    ''' <summary>
    ''' Sorts the samples of the information set into boreholes and fills aclsCoreHoleInformation
    ''' with one vertical profile per borehole that has at least two samples: positions, depths in
    ''' increasing order, values and include flags, from index 1. The values are those of the
    ''' picture the profiles are taken from (its point values) when it holds one per sample,
    ''' otherwise the sampled values. Samples belong to one borehole when they share the value of
    ''' the chosen data column (IdCoreByMetaData) or else their easting and northing (within
    ''' CoreHoleTolerance). The first MaximumNumberOfCoresToShowAtOnce boreholes are shown first.
    ''' abLayersFound tells whether any profile exists; aclsResultDocumentation (the profile
    ''' picture's) receives the site information, the values and a summary.
    ''' </summary>
    Public Sub DevelopAMultipleVerticalProfileSet(ByRef aclsDataQueryTools As clsDataQueryTools, ByRef acolLayerDesigns As colLayerDesigns, ByRef aclsInformationSet As clsInformationSet, ByRef aclsSourceResultDocumentation As clsResultDocumentation, ByRef aclsCoreHoleInformation As clsCoreHoleInformation, ByRef abLayersFound As Boolean, ByRef aclsResultDocumentation As clsResultDocumentation, ByRef aclsSADAConstants As clsSADAConstants)

        Dim lclsData As clsStandardSampleData
        Dim llNumberOfData As Integer
        Dim ldValues() As Double
        Dim lbInclude() As Boolean
        Dim lsCoreKeys() As String
        Dim lbUseMetaData As Boolean
        Dim lsSavedLabelField As String
        Dim llCoreOfSample() As Integer
        Dim llSamplesInCore() As Integer
        Dim llNumberOfGroups As Integer
        Dim llSample As Integer
        Dim llGroup As Integer
        Dim llCore As Integer
        Dim llMostSamples As Integer
        Dim llGroupToCore() As Integer
        Dim llNumberOfCores As Integer
        Dim llPosition As Integer
        Dim ldDepths() As Double
        Dim llOrder() As Integer
        Dim lsGroupNames() As String
        Dim llIndex As Integer
        Dim llFirstSampleOfGroup() As Integer

        abLayersFound = False
        aclsCoreHoleInformation.NumberOfCores = 0

        lclsData = aclsInformationSet.StandardSampledData
        If lclsData Is Nothing Then Exit Sub
        llNumberOfData = lclsData.NumberOfData
        If llNumberOfData < 1 Then Exit Sub

        ' The profiled picture's own values, when it holds one per sample.
        ldValues = lclsData.SampledValue
        lbInclude = lclsData.Include
        If Not aclsSourceResultDocumentation Is Nothing Then
            With aclsSourceResultDocumentation.MapResult
                If Not .PointValues Is Nothing And Not .IncludePoint Is Nothing Then
                    If UBound(.PointValues) >= llNumberOfData And UBound(.IncludePoint) >= llNumberOfData Then
                        ldValues = .PointValues
                        lbInclude = .IncludePoint
                    End If
                End If
            End With
        End If

        ' The values of the identifying column come through the label query of the data set.
        lbUseMetaData = False
        If aclsCoreHoleInformation.IdCoreByMetaData And aclsCoreHoleInformation.IDCoreMetaDataField <> "" And aclsDataQueryTools.TotalNumberOfImportcolumns > 0 Then
            lsSavedLabelField = aclsDataQueryTools.QueryParameters.LabelField
            aclsDataQueryTools.QueryParameters.LabelField = aclsCoreHoleInformation.IDCoreMetaDataField
            Call QueryTheDataForLabelsOnly(aclsDataQueryTools, aclsInformationSet.ChemicalID, lsCoreKeys, aclsSADAConstants)
            aclsDataQueryTools.QueryParameters.LabelField = lsSavedLabelField
            If Not lsCoreKeys Is Nothing Then lbUseMetaData = UBound(lsCoreKeys) >= llNumberOfData
        End If

        ' Group the samples.
        ReDim llCoreOfSample(llNumberOfData)
        ReDim llSamplesInCore(llNumberOfData)
        ReDim lsGroupNames(llNumberOfData)
        ReDim llFirstSampleOfGroup(llNumberOfData)
        llNumberOfGroups = 0
        For llSample = 1 To llNumberOfData
            llCoreOfSample(llSample) = 0
            For llGroup = 1 To llNumberOfGroups
                If SamplesShareABorehole(lclsData, lsCoreKeys, lbUseMetaData, aclsCoreHoleInformation.CoreHoleTolerance, llSample, llFirstSampleOfGroup(llGroup)) Then
                    llCoreOfSample(llSample) = llGroup
                    Exit For
                End If
            Next llGroup
            If llCoreOfSample(llSample) = 0 Then
                llNumberOfGroups = llNumberOfGroups + 1
                llCoreOfSample(llSample) = llNumberOfGroups
                llFirstSampleOfGroup(llNumberOfGroups) = llSample
                If lbUseMetaData Then
                    lsGroupNames(llNumberOfGroups) = lsCoreKeys(llSample)
                Else
                    lsGroupNames(llNumberOfGroups) = CStr(lclsData.Easting(llSample)) & ", " & CStr(lclsData.Northing(llSample))
                End If
            End If
            llSamplesInCore(llCoreOfSample(llSample)) = llSamplesInCore(llCoreOfSample(llSample)) + 1
        Next llSample

        ' Only boreholes with two samples or more make a profile.
        ReDim llGroupToCore(llNumberOfGroups)
        llNumberOfCores = 0
        llMostSamples = 0
        For llGroup = 1 To llNumberOfGroups
            If llSamplesInCore(llGroup) >= 2 Then
                llNumberOfCores = llNumberOfCores + 1
                llGroupToCore(llGroup) = llNumberOfCores
                llMostSamples = Max(llMostSamples, llSamplesInCore(llGroup))
            End If
        Next llGroup

        With aclsCoreHoleInformation
            .NumberOfCores = llNumberOfCores
            If llNumberOfCores = 0 Then Exit Sub

            ReDim .CoreholeX(llNumberOfCores, llMostSamples)
            ReDim .CoreholeY(llNumberOfCores, llMostSamples)
            ReDim .VerticalDepths(llNumberOfCores, llMostSamples)
            ReDim .VerticalResults(llNumberOfCores, llMostSamples)
            ReDim .CoreInclude(llNumberOfCores, llMostSamples)
            ReDim .NumberOfResultsPerCore(llNumberOfCores)
            ReDim .CoreMetaID(llNumberOfCores)

            For llSample = 1 To llNumberOfData
                llCore = llGroupToCore(llCoreOfSample(llSample))
                If llCore > 0 Then
                    llPosition = .NumberOfResultsPerCore(llCore) + 1
                    .NumberOfResultsPerCore(llCore) = llPosition
                    .CoreholeX(llCore, llPosition) = lclsData.Easting(llSample)
                    .CoreholeY(llCore, llPosition) = lclsData.Northing(llSample)
                    .VerticalDepths(llCore, llPosition) = lclsData.Depth(llSample)
                    .VerticalResults(llCore, llPosition) = ldValues(llSample)
                    .CoreInclude(llCore, llPosition) = lbInclude(llSample)
                    .CoreMetaID(llCore) = lsGroupNames(llCoreOfSample(llSample))
                End If
            Next llSample

            ' Each profile runs downward.
            For llCore = 1 To llNumberOfCores
                ReDim ldDepths(.NumberOfResultsPerCore(llCore) - 1)
                ReDim llOrder(.NumberOfResultsPerCore(llCore) - 1)
                For llIndex = 1 To .NumberOfResultsPerCore(llCore)
                    ldDepths(llIndex - 1) = .VerticalDepths(llCore, llIndex)
                    llOrder(llIndex - 1) = llIndex
                Next llIndex
                System.Array.Sort(ldDepths, llOrder)
                Call ReorderACoreHole(aclsCoreHoleInformation, llCore, llOrder)
            Next llCore

            .ShowCoreHoleStart = 1
            .ShowCoreHoleEnd = Min(llNumberOfCores, Max(1, .MaximumNumberOfCoresToShowAtOnce))
            .GraphicallySelectedCoreId = 1
        End With

        abLayersFound = True

        aclsResultDocumentation.Clear()
        aclsResultDocumentation.AddSiteInformationToTheResultDocumentation(acolLayerDesigns.CurrentLayerDesign.Layers, aclsDataQueryTools.SADAFile)
        aclsResultDocumentation.MapResult.PointValues = ldValues
        aclsResultDocumentation.MapResult.IncludePoint = lbInclude
        aclsResultDocumentation.AddSummaryOutcome(CStr(llNumberOfCores) & " vertical profiles of " & CStr(llNumberOfData) & " samples.", True)

    End Sub

    ''' <summary>
    ''' Two samples share a borehole when their identifying values are equal, or without them when
    ''' their eastings and northings lie within the tolerance of each other.
    ''' </summary>
    Private Function SamplesShareABorehole(ByRef aclsData As clsStandardSampleData, ByRef asCoreKeys() As String, ByVal abUseMetaData As Boolean, ByVal adTolerance As Double, ByVal alFirst As Integer, ByVal alSecond As Integer) As Boolean
        If abUseMetaData Then
            Return asCoreKeys(alFirst) = asCoreKeys(alSecond)
        End If
        Return System.Math.Abs(aclsData.Easting(alFirst) - aclsData.Easting(alSecond)) <= adTolerance And System.Math.Abs(aclsData.Northing(alFirst) - aclsData.Northing(alSecond)) <= adTolerance
    End Function

    ''' <summary>
    ''' Puts the samples of one borehole in the given order (1-based positions, listed from 0).
    ''' </summary>
    Private Sub ReorderACoreHole(ByRef aclsCoreHoleInformation As clsCoreHoleInformation, ByVal alCore As Integer, ByRef alOrder() As Integer)
        Dim llIndex As Integer
        Dim llCount As Integer
        Dim ldX() As Double, ldY() As Double, ldZ() As Double, ldV() As Double
        Dim lbI() As Boolean
        With aclsCoreHoleInformation
            llCount = .NumberOfResultsPerCore(alCore)
            ReDim ldX(llCount) : ReDim ldY(llCount) : ReDim ldZ(llCount) : ReDim ldV(llCount) : ReDim lbI(llCount)
            For llIndex = 1 To llCount
                ldX(llIndex) = .CoreholeX(alCore, alOrder(llIndex - 1))
                ldY(llIndex) = .CoreholeY(alCore, alOrder(llIndex - 1))
                ldZ(llIndex) = .VerticalDepths(alCore, alOrder(llIndex - 1))
                ldV(llIndex) = .VerticalResults(alCore, alOrder(llIndex - 1))
                lbI(llIndex) = .CoreInclude(alCore, alOrder(llIndex - 1))
            Next llIndex
            For llIndex = 1 To llCount
                .CoreholeX(alCore, llIndex) = ldX(llIndex)
                .CoreholeY(alCore, llIndex) = ldY(llIndex)
                .VerticalDepths(alCore, llIndex) = ldZ(llIndex)
                .VerticalResults(alCore, llIndex) = ldV(llIndex)
                .CoreInclude(alCore, llIndex) = lbI(llIndex)
            Next llIndex
        End With
    End Sub

End Module
