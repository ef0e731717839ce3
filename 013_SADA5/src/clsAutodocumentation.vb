' Keeps a named on/off option with three linked flags: making it unavailable also disables it and
' clears its value, and disabling it clears the value.
Option Strict On
Option Explicit On
Public Class clsAutodocumentation

    Private msName As String
    Private mbAvailable As Boolean
    Private mbEnabled As Boolean
    Private mbValue As Boolean

    Public Property Name() As String
        Get
            Name = msName
        End Get
        Set(ByVal Value As String)
            msName = Value
        End Set
    End Property
    Public Property Available() As Boolean
        Get
            Available = mbAvailable
        End Get
        Set(ByVal Value As Boolean)
            mbAvailable = Value
            ' Becoming available re-enables the option but keeps Value as it was.
            If mbAvailable Then
                mbEnabled = True
            Else
                mbEnabled = False
                mbValue = False
            End If
        End Set
    End Property
    Public Property Enabled() As Boolean
        Get
            Enabled = mbEnabled
        End Get
        Set(ByVal Value As Boolean)
            mbEnabled = Value
            ' Re-enabling leaves Value unchanged; only disabling touches it.
            If Not (mbEnabled) Then
                mbValue = False
            End If
        End Set
    End Property
    Public Property Value() As Boolean
        Get
            Value = mbValue
        End Get
        Set(ByVal Value As Boolean)
            ' Stored as given, without checking Enabled or Available; only those two setters ever
            ' clear it.
            mbValue = Value
        End Set
    End Property
End Class
