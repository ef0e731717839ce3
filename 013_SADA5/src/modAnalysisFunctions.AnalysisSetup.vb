Option Strict Off
Option Explicit On
Partial Module modAnalysisFunctions

    ''' <summary>
    ''' Sets up the ecological analysis (analysis 3): every contaminant of an ecological medium
    ''' (soil, surface water, sediment or biota) is registered under its own index, the registration
    ''' is stored in the "Ecological Indexes" table and the results gallery entries are registered
    ''' too. The analysis is then marked as set up in AnalysisTypeTable. abOk goes out False when
    ''' nothing could be registered.
    ''' </summary>
    Public Sub SetupTheEcologicalRiskAssessment(ByRef adbSADAFile As DAO.Database, ByRef asContaminantNames() As String, ByRef asCasNumbers() As String, _
                                                ByRef abContaminantIsRegisteredForEcologicalAnalysis() As Boolean, ByRef alMediaType() As Integer, _
                                                ByRef alAnalysisIndexes() As Integer, ByRef alNumberOfContaminants As Integer, _
                                                ByRef aclsAnalysisTypes As clsAnalysisTypes, ByRef abAnalysisWasSetup As Boolean, ByRef abOk As Boolean)

        Dim lclsMediaTypes As New clsMediaTypes
        Dim lCounter As Integer
        Dim lNumberOfRegistered As Integer
        Dim lbTableOk As Boolean

        abOk = False

        ' The global arrays run to the contaminant count plus the 13 pooled entries.
        ReDim abContaminantIsRegisteredForEcologicalAnalysis(alNumberOfContaminants + 13)
        ReDim alAnalysisIndexes(alNumberOfContaminants + 13)

        For lCounter = 1 To alNumberOfContaminants
            With lclsMediaTypes
                If alMediaType(lCounter) = .Soil Or alMediaType(lCounter) = .SurfaceWater Or alMediaType(lCounter) = .Sediment Or alMediaType(lCounter) = .Biota Then
                    abContaminantIsRegisteredForEcologicalAnalysis(lCounter) = True
                    alAnalysisIndexes(lCounter) = lCounter
                    lNumberOfRegistered = lNumberOfRegistered + 1
                End If
            End With
        Next lCounter

        If lNumberOfRegistered = 0 Then
            MsgBox("No contaminants of soil, surface water, sediment or biota were found. The ecological analysis was not set up.")
            Exit Sub
        End If

        Call CreateAnalysisAssociationTable(adbSADAFile, aclsAnalysisTypes.Name(3) & " Indexes", asContaminantNames, asCasNumbers, _
                                            abContaminantIsRegisteredForEcologicalAnalysis, alAnalysisIndexes, alNumberOfContaminants, lbTableOk)

        Call RegisterAllResultsForAnAnalysisType(adbSADAFile, aclsAnalysisTypes.Name(3), alMediaType, abContaminantIsRegisteredForEcologicalAnalysis)

        aclsAnalysisTypes.Setup(3) = True
        Call ConstructAnalysisTypeTable(adbSADAFile, aclsAnalysisTypes, abOk)
        abAnalysisWasSetup = abOk

    End Sub

End Module
