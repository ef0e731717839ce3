' Holds the settings of one query. These are a box given by beginning and ending X, Y and Z, a
' date range kept as strings with a flag for whether it applies, a label field name, and six
' OldMinimumStarting/OldMaximumEnding coordinates. Every member is a plain read/write property
' over its own field, with no checks on the values. Clone copies all sixteen fields into a fresh
' instance. Because each field is a number, a Boolean or a string, the copy can be changed without
' touching the original. The constructor opens the box to ±1E+20 and clears the dates.
Option Strict Off
Option Explicit On
Public Class clsQueryParameters
	
	Private mbQueryByDate As Boolean
	Private msStartingDate As String
	Private msEndingDate As String
	
	Private mdBeginningX As Double
	Private mdBeginningY As Double
	Private mdBeginningZ As Double
	Private mdEndingX As Double
	Private mdEndingY As Double
	Private mdEndingZ As Double
	
	''' <summary>
	''' The constructor does not set the six Old values, so they start at 0 and change only through
	''' the setters or Clone.
	''' </summary>
	Private mdOldMaximumEndingZ As Double
	Private mdOldMaximumEndingY As Double
	Private mdOldMaximumEndingX As Double
	Private mdOldMinimumStartingZ As Double
	Private mdOldMinimumStartingY As Double
	Private mdOldMinimumStartingX As Double
	
	''' <summary>
	''' LabelField starts as Nothing, not as an empty string, because the constructor leaves it
	''' alone.
	''' </summary>
	Private msLabelField As String
	''' <summary>
	''' Builds the copy through the public setters, one line per field. A field added to the class
	''' must also be added here, or the copy gets the constructor's value for it instead, such as
	''' ±1E+20 for a box edge or 0 for an old extent.
	''' </summary>
	Public Function Clone() As clsQueryParameters
		
		'called when the user wants to store a query
		Dim lclsNew As New clsQueryParameters
		lclsNew.BeginningX = mdBeginningX
		lclsNew.BeginningY = mdBeginningY
		lclsNew.BeginningZ = mdBeginningZ
		lclsNew.EndingDate = msEndingDate
		lclsNew.EndingX = mdEndingX
		lclsNew.EndingY = mdEndingY
		lclsNew.EndingZ = mdEndingZ
		lclsNew.LabelField = msLabelField
		lclsNew.QueryByDate = mbQueryByDate
		lclsNew.OldMaximumEndingX = mdOldMaximumEndingX
		lclsNew.OldMaximumEndingY = mdOldMaximumEndingY
		lclsNew.OldMaximumEndingZ = mdOldMaximumEndingZ
		lclsNew.OldMinimumStartingX = mdOldMinimumStartingX
		lclsNew.OldMinimumStartingY = mdOldMinimumStartingY
		lclsNew.OldMinimumStartingZ = mdOldMinimumStartingZ
		lclsNew.StartingDate = msStartingDate
		Clone = lclsNew
		' Clearing the local does not affect the result, because Clone already holds the reference
		' to the new object.
		lclsNew = Nothing
		
	End Function
	
	Public Property EndingDate() As String
		Get
			EndingDate = msEndingDate
		End Get
		Set(ByVal Value As String)
			msEndingDate = Value
		End Set
	End Property
	
	Public Property LabelField() As String
		Get
			LabelField = msLabelField
		End Get
		Set(ByVal Value As String)
			msLabelField = Value
		End Set
	End Property
	
	Public Property OldMaximumEndingZ() As Double
		Get
			OldMaximumEndingZ = mdOldMaximumEndingZ
		End Get
		Set(ByVal Value As Double)
			mdOldMaximumEndingZ = Value
		End Set
	End Property
	
	Public Property EndingZ() As Double
		Get
			EndingZ = mdEndingZ
		End Get
		Set(ByVal Value As Double)
			mdEndingZ = Value
		End Set
	End Property
	
	Public Property EndingX() As Double
		Get
			EndingX = mdEndingX
		End Get
		Set(ByVal Value As Double)
			mdEndingX = Value
		End Set
	End Property
	
	Public Property EndingY() As Double
		Get
			EndingY = mdEndingY
		End Get
		Set(ByVal Value As Double)
			mdEndingY = Value
		End Set
	End Property
	
	Public Property OldMinimumStartingZ() As Double
		Get
			OldMinimumStartingZ = mdOldMinimumStartingZ
		End Get
		Set(ByVal Value As Double)
			mdOldMinimumStartingZ = Value
		End Set
	End Property
	
	Public Property OldMinimumStartingX() As Double
		Get
			OldMinimumStartingX = mdOldMinimumStartingX
		End Get
		Set(ByVal Value As Double)
			mdOldMinimumStartingX = Value
		End Set
	End Property
	
	Public Property OldMinimumStartingY() As Double
		Get
			OldMinimumStartingY = mdOldMinimumStartingY
		End Get
		Set(ByVal Value As Double)
			mdOldMinimumStartingY = Value
		End Set
	End Property
	
	Public Property OldMaximumEndingX() As Double
		Get
			OldMaximumEndingX = mdOldMaximumEndingX
		End Get
		Set(ByVal Value As Double)
			mdOldMaximumEndingX = Value
		End Set
	End Property
	
	Public Property OldMaximumEndingY() As Double
		Get
			OldMaximumEndingY = mdOldMaximumEndingY
		End Get
		Set(ByVal Value As Double)
			mdOldMaximumEndingY = Value
		End Set
	End Property
	
	Public Property StartingDate() As String
		Get
			StartingDate = msStartingDate
		End Get
		Set(ByVal Value As String)
			msStartingDate = Value
		End Set
	End Property
	
	Public Property BeginningZ() As Double
		Get
			BeginningZ = mdBeginningZ
		End Get
		Set(ByVal Value As Double)
			mdBeginningZ = Value
		End Set
	End Property
	
	Public Property BeginningY() As Double
		Get
			BeginningY = mdBeginningY
		End Get
		Set(ByVal Value As Double)
			mdBeginningY = Value
		End Set
	End Property
	
	Public Property BeginningX() As Double
		Get
			BeginningX = mdBeginningX
		End Get
		Set(ByVal Value As Double)
			mdBeginningX = Value
		End Set
	End Property
	
	Public Property QueryByDate() As Boolean
		Get
			QueryByDate = mbQueryByDate
		End Get
		Set(ByVal Value As Boolean)
			mbQueryByDate = Value
		End Set
	End Property
	
	Public Sub New()
		MyBase.New()
		
		mbQueryByDate = False
		' Beginning values of -1E+20 and ending values of +1E+20 make the X, Y and Z limits start
		' out far wider than the box any caller sets.
		mdBeginningX = -1.0E+20
		mdBeginningY = -1.0E+20
		mdBeginningZ = -1.0E+20
		mdEndingX = 1.0E+20
		mdEndingY = 1.0E+20
		mdEndingZ = 1.0E+20
		' The dates start empty alongside QueryByDate = False. Nothing here parses or checks them,
		' so any text set later is kept as given.
		msStartingDate = ""
		msEndingDate = ""
		
	End Sub
End Class
