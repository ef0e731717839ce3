''' <summary>
''' Stores which of six chart elements is being formatted as one integer code and answers through
''' one Boolean property per element, each comparing the stored code with its private constant, so
''' at most one property is True at a time. The default code 0, or any value outside 1 to 6, makes
''' all six False.
''' </summary>
Public Class clsStepFormatSelectionState
  Private Const cmFormatHorizontalAxis As Integer = 1
  Private Const cmFormatVerticalAxis As Integer = 2
  Private Const cmFormatLegend As Integer = 3
  Private Const cmFormatHorizontalTitle As Integer = 4
  Private Const cmFormatVerticalTitle As Integer = 5
  Private Const cmFormatMainTitle As Integer = 6

  ''' <summary>
  ''' Written only through ItemToBeFormatted, with no range check; because the constants are
  ''' private, callers pass the raw numbers, so 3 selects the legend.
  ''' </summary>
  Private mlItemToBeFormatted As Integer

  Public ReadOnly Property HorizontalAxisIsSelected() As Boolean
    Get
      HorizontalAxisIsSelected = (mlItemToBeFormatted = cmFormatHorizontalAxis)
    End Get
  End Property

  Public ReadOnly Property VerticalAxisIsSelected() As Boolean
    Get
      VerticalAxisIsSelected = (mlItemToBeFormatted = cmFormatVerticalAxis)
    End Get
  End Property

  Public ReadOnly Property LegendIsSelected() As Boolean
    Get
      LegendIsSelected = (mlItemToBeFormatted = cmFormatLegend)
    End Get
  End Property

  Public ReadOnly Property HorizontalTitleIsSelected() As Boolean
    Get
      HorizontalTitleIsSelected = (mlItemToBeFormatted = cmFormatHorizontalTitle)
    End Get
  End Property

  Public ReadOnly Property VerticalTitleIsSelected() As Boolean
    Get
      VerticalTitleIsSelected = (mlItemToBeFormatted = cmFormatVerticalTitle)
    End Get
  End Property

  Public ReadOnly Property MainTitleIsSelected() As Boolean
    Get
      MainTitleIsSelected = (mlItemToBeFormatted = cmFormatMainTitle)
    End Get
  End Property

  Public Property ItemToBeFormatted() As Integer
    Get
      ItemToBeFormatted = mlItemToBeFormatted
    End Get
    Set(ByVal Value As Integer)
      mlItemToBeFormatted = Value
    End Set
  End Property

  Public Sub New()
  End Sub
End Class
