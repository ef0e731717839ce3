Option Strict On
Option Explicit On 
''' <summary>
''' Options for one chart annotation: its key, description, display value, visibility and font.
''' </summary>
Public Class clsAnnotationElements

    Private mbShow As Boolean
    Private msValue As String
    Private msKey As String
    Private msDescription As String
    Private mclsFont As clsFont

    ''' <summary>
    ''' Returns and stores the reference as given; the constructor supplies a new clsFont so this is
    ''' never Nothing unless a caller sets it so.
    ''' </summary>
    Public Property Font() As clsFont
        Get
            'I am not sure that the returned font can, in fact, be changed by the caller
            Font = mclsFont
        End Get
        Set(ByVal Value As clsFont)
            'I am not sure that the changes to this version of the font can, in fact, be changed by the caller
            mclsFont = Value
        End Set
    End Property
    Public Property Description() As String
        Get
            Description = msDescription
        End Get
        Set(ByVal Value As String)
            msDescription = Value
        End Set
    End Property
    Public Property Key() As String
        Get
            Key = msKey
        End Get
        Set(ByVal Value As String)
            msKey = Value
        End Set
    End Property
    Public Property Show() As Boolean
        Get
            Show = mbShow
        End Get
        Set(ByVal Value As Boolean)
            mbShow = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Value = msValue
        End Get
        Set(ByVal Value As String)
            msValue = Value
        End Set
    End Property
    ''' <summary>
    ''' Defaults: Value "NA", Show True and a new font; Key and Description stay Nothing.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        'construct objects 
        'propertysetlet statements

        msValue = "NA"
        mbShow = True
        mclsFont = New clsFont
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
End Class
