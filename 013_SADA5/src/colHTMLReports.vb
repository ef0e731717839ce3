' Holds HTML report objects keyed by their ReportName and tracks which one is current through each
' report's Active flag. ChangeCurrentReport sets that flag, and CurrentHTMLReport finds the first
' report that has it. CurrentReportName, CurrentWorkingReportName and CurrentReportDirectory all
' read from that report and return an empty string when none is active. The constructor creates
' the collection and sets a default RiskSupportDirectory under the SADA directory, so both are
' ready before any other call.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Public Class colHTMLReports
	Implements System.Collections.IEnumerable
	'local variable to hold collection
	Private mCol As Collection
	Private msRiskSupportDirectory As String
	
	Public Function Add(ByRef aclsHTMLReport As clsHTMLReport) As clsHTMLReport
		' The key is ReportName, so adding a second report whose name matches an existing one
		' (Collection keys ignore case) raises an error.
		mCol.Add((aclsHTMLReport), aclsHTMLReport.ReportName)
		Add = aclsHTMLReport
	End Function
	
	Public Sub ChangeCurrentReport(ByRef asCurrentReportName As String)
		Dim lclsHTMLReport As clsHTMLReport
		For	Each lclsHTMLReport In mCol
			' Every report's flag is rewritten, so only an exact, case-sensitive name match stays
			' active. An unknown name leaves none active, and the Current* functions then return
			' "".
			lclsHTMLReport.Active = (lclsHTMLReport.ReportName = asCurrentReportName)
		Next lclsHTMLReport
	End Sub
	
	Public Function CurrentReportName() As String
		CurrentReportName = ""
		If mCol.Count > 0 Then
			If CurrentHTMLReport Is Nothing = False Then
				CurrentReportName = CurrentHTMLReport.ReportName
			End If
		End If
	End Function
	
	Public Function CurrentWorkingReportName() As String
		CurrentWorkingReportName = ""
		If mCol.Count > 0 Then
			If CurrentHTMLReport Is Nothing = False Then
				CurrentWorkingReportName = CurrentHTMLReport.WorkingReportName
			End If
		End If
	End Function
	
	Public Function CurrentReportDirectory() As String
		CurrentReportDirectory = ""
		If mCol.Count > 0 Then
			If CurrentHTMLReport Is Nothing = False Then
				CurrentReportDirectory = CurrentHTMLReport.ReportDirectory
			End If
		End If
	End Function
	
	Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsHTMLReport
		Get 
			Item = mCol.Item(vntIndexKey)
		End Get
	End Property
	
	Public ReadOnly Property Count() As Integer
		Get 
			Count = mCol.Count
		End Get
	End Property
	
	Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
		GetEnumerator = mCol.GetEnumerator
	End Function
	
	Public Property RiskSupportDirectory() As String
		Get 
			RiskSupportDirectory = msRiskSupportDirectory
		End Get
		Set(ByVal Value As String)
			msRiskSupportDirectory = Value
		End Set
	End Property
	
	Public Sub Remove(ByRef vntIndexKey As Object)
		'used when removing an element from the collection
		'vntIndexKey contains either the Index or Key, which is why
		'it is declared as a Variant
		'Syntax: x.Remove(xyz)
		
		mCol.Remove(vntIndexKey)
	End Sub
	
	''' <summary>
	''' Scans in insertion order and stops at the first active report. It returns Nothing when the
	''' collection is empty or no report is active.
	''' </summary>
	Public Function CurrentHTMLReport() As clsHTMLReport
		Dim lclsHTMLReport As clsHTMLReport
		CurrentHTMLReport = Nothing
		For	Each lclsHTMLReport In mCol
			If lclsHTMLReport.Active Then
				CurrentHTMLReport = lclsHTMLReport
				Exit For
			End If
		Next lclsHTMLReport
	End Function
	
	Private Sub Class_Initialize_Renamed()
		'creates the collection when this class is created
		mCol = New Collection
		' The default risk-model folder is the SADA directory plus "\RiskModels". It can be
		' replaced through the RiskSupportDirectory property.
		msRiskSupportDirectory = modMiscellaneousCode.SADADirectoryLocation & "\RiskModels"
	End Sub
	
	Public Sub New()
		MyBase.New()
		Class_Initialize_Renamed()
	End Sub
	
End Class
