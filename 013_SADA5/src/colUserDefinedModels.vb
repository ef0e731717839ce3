''' <summary>
''' Keeps user-defined grid models keyed by the string form of their chemical ID, so the integer IDs
''' passed to Add, Item and Remove all map to the same key; ID 12 becomes key "12".
''' BuildCollectionOfUserDefinedModels fills the collection from a database by loading one model for
''' each position of parallel 1-based arrays.
''' </summary>
Public Class colUserDefinedModels
    Implements System.Collections.IEnumerable

    'MEMBER VARIABLES
    Private mCol As New Collection

    Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        'UPGRADE_NOTE: GetEnumerator property was added. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A7AFE6A7-6A4D-4D7C-BE2F-4D5B9EE50C84"'
        Return mCol.GetEnumerator
    End Function

    Public Function Remove(ByRef alChemicalID As Integer)
        mCol.Remove(CStr(alChemicalID))
    End Function

    Public Sub Add(ByRef aclsStandardUserGridModel As clsStandardUserGridModel, ByRef alChemicalID As Integer)
        mCol.Add(aclsStandardUserGridModel, CStr(alChemicalID))
    End Sub

    Default Public ReadOnly Property Item(ByVal alID As Integer) As clsStandardUserGridModel
        Get
            ' A chemical ID that is not in the collection yields Nothing rather than an error.
            On Error Resume Next
            Return mCol.Item(CStr(alID))
        End Get
    End Property

    Public Sub BuildCollectionOfUserDefinedModels(ByRef adbDatabase As DAO.Database, _
                                                  ByRef alChemicalIDs() As Integer, _
                                                  ByRef acolLayerDesigns As colLayerDesigns, _
                                                  ByRef alDataSubtype() As Integer)

        Dim liModelNumber As Integer
        Dim lclsErrorReport As New clsErrorReport
        Dim lclsSADAConstants As New clsSADAConstants
        Dim lclsStandardUserGridModel As clsStandardUserGridModel


        On Error Resume Next

        Dim liMAXCHEMICAL As Integer = UBound(alChemicalIDs)

        ' Positions start at 1, so an array whose upper bound is 0 builds nothing and position 0
        ' is never read.
        If liMAXCHEMICAL > 0 Then

            For liModelNumber = 1 To liMAXCHEMICAL
                lclsStandardUserGridModel = New clsStandardUserGridModel
                ' alDataSubtype is read at the same position as alChemicalIDs, so it needs at
                ' least the same upper bound.
                lclsStandardUserGridModel.LoadInformationFromASADAFile(adbDatabase, _
                                                                      alDataSubtype(liModelNumber), _
                                                                      alChemicalIDs(liModelNumber), _
                                                                      acolLayerDesigns)
                ' With errors resumed, a chemical ID already present makes this Add fail and the
                ' loop moves on, keeping the first model stored for that ID.
                Add(lclsStandardUserGridModel, alChemicalIDs(liModelNumber))
            Next
        End If

        lclsSADAConstants = Nothing

    End Sub


End Class
