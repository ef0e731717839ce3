' Holds the settings of one HTML report (a directory, a file name, an image count and an active
' flag) and builds the final and temporary file paths from the directory and the name.
Option Strict Off
Option Explicit On
Public Class clsHTMLReport
    Private msReportDirectory As String
    Private msReportName As String
    Private mlNumberofJPGs As Integer
    Private mbActive As Boolean

    Public Property Active() As Boolean
        Get
            Active = mbActive
        End Get
        Set(ByVal Value As Boolean)
            mbActive = Value
        End Set
    End Property

    ''' <summary>
    ''' Joins directory and name with no separator, so the directory must already end in one:
    ''' reports\ and site.htm give reports\site.htm.
    ''' </summary>
    Public ReadOnly Property FullReportName() As String
        Get
            FullReportName = msReportDirectory & msReportName
        End Get
    End Property

    Public Property ReportDirectory() As String
        Get
            ReportDirectory = msReportDirectory
        End Get
        Set(ByVal Value As String)
            msReportDirectory = Value
        End Set
    End Property
    Public Property ReportName() As String
        Get
            ReportName = msReportName
        End Get
        Set(ByVal Value As String)
            msReportName = Value
        End Set
    End Property
    Public Property NumberOfJPG() As Integer
        Get
            NumberOfJPG = mlNumberofJPGs
        End Get
        Set(ByVal Value As Integer)
            mlNumberofJPGs = Value
        End Set
    End Property
    ''' <summary>
    ''' Puts temp in front of the name in the same directory, so site.htm is worked on as
    ''' reports\tempsite.htm.
    ''' </summary>
    Public ReadOnly Property WorkingReportName() As String
        Get
            WorkingReportName = msReportDirectory & "temp" & msReportName
        End Get
    End Property
    Public Sub New()
    End Sub
End Class
