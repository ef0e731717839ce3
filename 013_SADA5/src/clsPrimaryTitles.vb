''' <summary>
''' Keeps the titles for each analysis kind: ecology titles in slots 1 and 2 of a three-slot array,
''' human health, MARSSIM, concentration, and a keyed collection of custom titles. When
''' AnalysisDependent is False, setting a custom, ecology, human health or concentration title
''' passes the new text to SetAnalysisIndependentTitles, which copies it into all of those titles,
''' including MARSSIM. The custom collection is created only in the constructor, and every member
''' that touches it relies on that. Clone builds a separate instance holding the same texts.
''' </summary>
Public Class clsPrimaryTitles
    Private mbAnalysisDependent As Boolean
    Private mcolCustomBased As colCustomTitles
    Private msEcologyBased(2) As String
    Private msHumanHealthBased As String
    Private msMARSSIMBased As String
    Private msConcentrationBased As String
    Public Function AddACustomBasedTitle(ByRef asTitle As String, ByRef asName As String)
        On Error Resume Next
        Dim lclsMyTitle As clsCustomTitle
        ' An error from this lookup is taken to mean no title is stored under asName, so the title
        ' is added; an existing name keeps its old title.
        lclsMyTitle = Me.mcolCustomBased(asName)
        If Err.Number > 0 Then
            mcolCustomBased.Add(asTitle, asName)
        Else
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' A copy with its own titles. The custom titles are copied under the keys "1" to their count,
    ''' the keys the title tables are written and read with.
    ''' </summary>
    Public Function Clone() As clsPrimaryTitles
        Dim lclsNew As New clsPrimaryTitles
        Dim llIndex As Integer
        lclsNew.mbAnalysisDependent = mbAnalysisDependent
        ' Array.Clone gives the copy its own array, so later ecology edits on either object do not
        ' show in the other.
        lclsNew.msEcologyBased = CType(msEcologyBased.Clone, String())
        lclsNew.msHumanHealthBased = msHumanHealthBased
        lclsNew.msMARSSIMBased = msMARSSIMBased
        lclsNew.msConcentrationBased = msConcentrationBased
        ' The copy keeps only the title texts, renamed "1", "2" and so on in collection order, so
        ' a title first added under a name such as "Lead" is found in the copy only by its
        ' position number.
        For llIndex = 1 To mcolCustomBased.Count
            lclsNew.mcolCustomBased.Add(mcolCustomBased(llIndex).Maintitle, CStr(llIndex))
        Next llIndex
        Clone = lclsNew
    End Function
    Public Property AnalysisDependent() As Boolean
        Get
            'used in modTitle, MAIN VIEW AND GENERAL MENU ONLY
            AnalysisDependent = mbAnalysisDependent
        End Get
        Set(ByVal Value As Boolean)
            mbAnalysisDependent = Value
        End Set
    End Property
    Default Public Property CustomBased(ByVal asKey As String) As String
        Get
            'used all over for titles
            On Error Resume Next
            ' A key with no entry yields an empty string instead of an error.
            CustomBased = mcolCustomBased(asKey).Maintitle
            If Err.Number > 0 Then
                CustomBased = ""
            End If
        End Get
        Set(ByVal Value As String)
            On Error Resume Next
            ' An existing key is updated in place; if the lookup fails, a new entry is added under
            ' the key instead.
            mcolCustomBased(asKey).Maintitle = Value
            If Err.Number > 0 Then
                mcolCustomBased.Add(Value, asKey)
            End If
            SetAnalysisIndependentTitles(mbAnalysisDependent, Value, msConcentrationBased, msHumanHealthBased, msMARSSIMBased, msEcologyBased, mcolCustomBased)
        End Set
    End Property
    Public Property EcologyBased(ByVal alEcologicalType As Integer) As String
        Get
            'used in modFate, modFlow(4 places), modGraphics(4)
            EcologyBased = msEcologyBased(alEcologicalType)
        End Get
        Set(ByVal Value As String)
            ' alEcologicalType must be 0 to 2, but only slots 1 and 2 are overwritten when titles
            ' are shared.
            msEcologyBased(alEcologicalType) = Value
            SetAnalysisIndependentTitles(mbAnalysisDependent, Value, msConcentrationBased, msHumanHealthBased, msMARSSIMBased, msEcologyBased, mcolCustomBased)
        End Set
    End Property
    Public Property HumanHealthBased() As String
        Get
            'used a lot in modPostProcessing, modTitle, clsMetaDataAssessment, clsDataSets and new file.  ok
            'used all over for titles
            HumanHealthBased = msHumanHealthBased
        End Get
        Set(ByVal Value As String)
            msHumanHealthBased = Value
            SetAnalysisIndependentTitles(mbAnalysisDependent, Value, msConcentrationBased, msHumanHealthBased, msMARSSIMBased, msEcologyBased, mcolCustomBased)
        End Set
    End Property
    Public Property ConcentrationBased() As String
        Get
            'used all over for titles
            ConcentrationBased = msConcentrationBased
        End Get
        Set(ByVal Value As String)
            msConcentrationBased = Value
            SetAnalysisIndependentTitles(mbAnalysisDependent, Value, msConcentrationBased, msHumanHealthBased, msMARSSIMBased, msEcologyBased, mcolCustomBased)
        End Set
    End Property
    Public Property MARSSIMBased() As String
        Get
            'used all over for titles
            MARSSIMBased = msMARSSIMBased
        End Get
        Set(ByVal Value As String)
            ' This setter does not call SetAnalysisIndependentTitles, so a MARSSIM title never
            ' spreads to the others.
            msMARSSIMBased = Value
        End Set
    End Property
    Public Sub DeleteCustomBased(ByRef asKey As String)
        Me.mcolCustomBased.Remove(asKey)
    End Sub
    Public Function NumberOfCustomBasedValues() As Integer
        'used in modPrimaryTitles
        NumberOfCustomBasedValues = Me.mcolCustomBased.Count
    End Function
    ''' <summary>
    ''' The fields are passed ByRef, so the assignments below write straight into this object. For
    ''' example, with AnalysisDependent False, setting HumanHealthBased to "Lead" also sets
    ''' ConcentrationBased, MARSSIMBased, EcologyBased(1), EcologyBased(2) and every custom title to
    ''' "Lead"; with it True, nothing changes.
    ''' </summary>
    Public Sub SetAnalysisIndependentTitles(ByRef abAnalysisDependent As Boolean, ByRef asTitle As String, _
                                            ByRef asConcentrationBased As String, _
                                            ByRef asHumanHealthBased As String, _
                                            ByRef asMARSSIMBased As String, _
                                            ByRef asEcologyBased() As String, _
                                            ByRef acolCustomBased As colCustomTitles)
        Dim lclsCustomTitle As clsCustomTitle
        'used above, Property set, used in modPrimaryTitles, modTitle, GeneralView
        If abAnalysisDependent = False Then
            asHumanHealthBased = asTitle
            asEcologyBased(1) = asTitle
            asEcologyBased(2) = asTitle
            asMARSSIMBased = asTitle
            asConcentrationBased = asTitle
            For Each lclsCustomTitle In acolCustomBased
                lclsCustomTitle.Maintitle = asTitle
            Next
        End If
    End Sub
    Private Sub Class_Initialize_Renamed()
        ' Without this collection, Clone, CustomBased and the title setters would fail on a
        ' missing object.
        mcolCustomBased = New colCustomTitles
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
