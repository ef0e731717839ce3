' Declares the main form's menu item fields for statistics, tools, help and polygon commands, as
' one part of the partial form class. Each field holds a Windows Forms MenuItem and is declared
' WithEvents, so any method of the form whose Handles clause names a field is bound to that item's
' events. Every field is Nothing until a MenuItem is assigned to it.
Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports stdole
Imports System.Web.UI.Page
Imports System.Security.Cryptography
Imports System.Resources


Partial Friend Class frmTheMainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new MenuItem to one moves its Handles-bound
    ''' handlers from the old item to the new one, and setting it to Nothing unbinds them.
    ''' </summary>
    Public WithEvents mnuSignTestNumberOfSamples As System.Windows.Forms.MenuItem
    Public WithEvents mnuWilcoxonRankNumberofSamples As System.Windows.Forms.MenuItem
    Public WithEvents mnuNumberOfSamples As System.Windows.Forms.MenuItem
    Public WithEvents mnuHotspotSearchEfficiency As System.Windows.Forms.MenuItem
    Public WithEvents mnuStatistics As System.Windows.Forms.MenuItem
    Public WithEvents InformationMenu As System.Windows.Forms.MenuItem
    Public WithEvents mnuSearchLabels As System.Windows.Forms.MenuItem
    Public WithEvents SeparatorBar11 As System.Windows.Forms.MenuItem
    Public WithEvents ContaminantMangerMenu As System.Windows.Forms.MenuItem
    Public WithEvents mnuEditData As System.Windows.Forms.MenuItem
    Public WithEvents barrrrr As System.Windows.Forms.MenuItem
    Public WithEvents mnuShowOpenDialogueAtStartup As System.Windows.Forms.MenuItem
    Public WithEvents ToolsMenu As System.Windows.Forms.MenuItem
    Public WithEvents ContentsandIndexMenu As System.Windows.Forms.MenuItem
    Public WithEvents mnuSADAWebSite As System.Windows.Forms.MenuItem
    Public WithEvents mnuReportAProblem As System.Windows.Forms.MenuItem
    Public WithEvents AboutSADAMenu As System.Windows.Forms.MenuItem
    Public WithEvents HelpMenu As System.Windows.Forms.MenuItem
    Public WithEvents CopyPolygonMenu As System.Windows.Forms.MenuItem
    Public WithEvents PastePolygonMenu As System.Windows.Forms.MenuItem
    Public WithEvents PolygonMenu As System.Windows.Forms.MenuItem

#End Region

End Class
