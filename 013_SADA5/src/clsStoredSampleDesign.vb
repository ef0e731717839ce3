Option Strict Off
Option Explicit On
''' <summary>
''' One saved sample design. The coordinate arrays are 1-based: element 0 is allocated but never
''' read or written.
''' </summary>
Public Class clsStoredSampleDesign
	
	'This does not really contain results, but everything is referred together for sample design results purposes.
	Public Name As String
	Public NumberOfSamples As Integer
    Public Recovered As Boolean
	Public Easting() As Double
	Public Northing() As Double
    Public Depth() As Double

    ''' <summary>
    ''' Returns True at once when Recovered is already True, without touching the database.
    ''' Otherwise it returns whether the stored row for Name could be extracted to the temp file.
    ''' </summary>
    Public Function RecoverResults(ByRef adbSADAFile As DAO.Database) As Boolean

        'leave unchanged if already recovered
        If Not Recovered Then
            RecoverResults = False

            Dim lsTempFileName As String
            Dim lbExtractionDone As Boolean

            'get recover results
            'Extract the Iteration Results update to the temp file back into the master database.
            lsTempFileName = "tempfile.tmp"
            ExtractBlobDirectlyToTextFile(adbSADAFile, "Stored Sample Design Results", "Result", "Name", Name, lsTempFileName, lbExtractionDone)

            'load results if extraction was successful
            If lbExtractionDone Then
                Dim liNeedFile As Integer
                Dim liCounter As Integer

                liNeedFile = FreeFile()
                'load up the results from the privided temp file
                'Models
                FileOpen(liNeedFile, "tempfile.tmp", OpenMode.Input)

                'Get the number of samples.
                NumberOfSamples = CInt(LineInput(liNeedFile))

                'ReDim New Sample Parameters
                ReDim Easting(NumberOfSamples)
                ReDim Northing(NumberOfSamples)
                ReDim Depth(NumberOfSamples)

                'Require: New Sample Coordinates.
                For liCounter = 1 To NumberOfSamples
                    ' The file layout is the one SaveResults writes: a count line, then one line
                    ' per sample with easting, northing and depth.
                    Input(liNeedFile, Easting(liCounter))
                    Input(liNeedFile, Northing(liCounter))
                    Input(liNeedFile, Depth(liCounter))
                Next

                FileClose(liNeedFile)
            End If
            RecoverResults = lbExtractionDone
        Else
            RecoverResults = True
        End If
    End Function
    Public Sub SaveResults(ByRef adbSADAFile As DAO.Database, ByRef aclsNewSampleDesignParameters As clsSampleDesignParameters, ByRef asName As String, ByRef aclsErrorReport As clsErrorReport)

        Dim liCounter As Integer

        Dim liTempFile As Integer
        Dim lrsWritingOrUpdating As DAO.Recordset

        Dim lsTempFileName As String
        Dim lsMemoField As String
        Dim lsLookupField As String

        liTempFile = FreeFile()
        'load up the results from the privided temp file
        'Models
        FileOpen(liTempFile, "tempfile.tmp", OpenMode.Output)

        'Require: Number of Samples
        PrintLine(liTempFile, aclsNewSampleDesignParameters.NewSampleEasting.GetUpperBound(0))

        'Require: New Sample Coordinates.
        For liCounter = 1 To aclsNewSampleDesignParameters.NewSampleEasting.GetUpperBound(0)
            PrintLine(liTempFile, aclsNewSampleDesignParameters.NewSampleEasting(liCounter), aclsNewSampleDesignParameters.NewSampleNorthing(liCounter), aclsNewSampleDesignParameters.NewSampleDepth(liCounter))
        Next

        'Close File
        FileClose(liTempFile)

        lrsWritingOrUpdating = adbSADAFile.OpenRecordset("Stored Sample Design Results")

        ' The Name index must be set before the helper runs, because it looks the row up by name.
        lrsWritingOrUpdating.Index = "Name"

        'NOw finall update all the blob fields
        lsTempFileName = "tempfile.tmp"
        lsMemoField = "Result"
        lsLookupField = "Name"
        Call UpdateFileToBlobFieldInDatabase(lsTempFileName, lrsWritingOrUpdating, lsMemoField, lsLookupField, asName, aclsErrorReport)

        lrsWritingOrUpdating.Close()

    End Sub
    Public Sub DeleteResults(ByRef adbSADAFile As DAO.Database, ByRef asName As String)
        Dim lrsWritingOrUpdating As DAO.Recordset
        'Delete the Sample Design Results.

        lrsWritingOrUpdating = adbSADAFile.OpenRecordset("Stored Sample Design Results")

        lrsWritingOrUpdating.Index = "Name"

        ' Seek only works on a table-type recordset with an index set, so the index is set above.
        ' A name that is not stored is left alone.
        lrsWritingOrUpdating.Seek("=", asName)
        If lrsWritingOrUpdating.NoMatch = False Then
            'it is already there so just get rid of it
            lrsWritingOrUpdating.Delete()
        End If

        lrsWritingOrUpdating.Close()

    End Sub
End Class
