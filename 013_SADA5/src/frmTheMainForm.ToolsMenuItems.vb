' Declares the form's Tools menu entries as MenuItem fields, in two groups: human health,
' benchmark, exposure and parameter items, then a nested group of ecological, custom analysis,
' report and statistics items. Every field is Public and WithEvents, so handlers can attach to it
' through Handles clauses, and assigning a new MenuItem to a field moves those handlers onto the
' new object.
#Region " Imports "
Imports System.Math

#End Region


Partial Friend Class frmTheMainForm
    Inherits Form

#Region " (top menu) Tools "
    ''' <summary>
    ''' Each field is Nothing until a MenuItem is assigned to it; Handles-bound handlers fire only
    ''' after that, and assigning Nothing detaches them.
    ''' </summary>
    Public WithEvents ToxicologicalParametersMenu As MenuItem
    Public WithEvents mnuConfigureHumanHealth As MenuItem
    Public WithEvents mnuHumanHealthRisk As MenuItem
    Public WithEvents mnuViewBenchmarks As MenuItem
    Public WithEvents mnuBenchmarkScreen As MenuItem
    Public WithEvents mnuCalculateRatios As MenuItem
    Public WithEvents mnuShowBenchmarkHistogram As MenuItem
    Public WithEvents mnuShowDailyExposureDose As MenuItem
    Public WithEvents mnuCheckEcoVersion As MenuItem
    Public WithEvents mnEcoScreeningStatistics As MenuItem
    Public WithEvents mnuEcoExposureStatistics As MenuItem
    Public WithEvents mnusetPhysicalParameters As MenuItem
    Public WithEvents mnuSetTerrestrialExposureParameters As MenuItem
    Public WithEvents mnuSetTerrestrialContaminantParameters As MenuItem
    Public WithEvents mnuSingleContaminantRematch As MenuItem

#Region " (top menu) capabilities "
    ''' <summary>
    ''' The nested region only affects editor outlining; these fields belong to the same class as
    ''' those above.
    ''' </summary>
    Public WithEvents mnuDeleteEcologicalRisk As MenuItem
    Public WithEvents mnuConfigureEcologicalRisk As MenuItem
    Public WithEvents mnuViewAllBenchmarks As MenuItem
    Public WithEvents mnuBrowseBenchmarkHistogramFrom As MenuItem
    Public WithEvents mnuEcoBrowse As MenuItem
    Public WithEvents mnuEcological As MenuItem
    Public WithEvents mnuViewCustomValues As MenuItem
    Public WithEvents mnuScreenAgainstCustomValues As MenuItem
    Public WithEvents mnuCustScreeningStatistics As MenuItem
    Public WithEvents mnuRematchThisContaminant As MenuItem
    Public WithEvents mnuDeleteThisCustomAnalysis As MenuItem
    Public WithEvents mnuConfigureCustomAnalysis As MenuItem
    Public WithEvents mnuCustom As MenuItem
    Public WithEvents mnuChangeReport As MenuItem
    Public WithEvents bar33 As MenuItem
    Public WithEvents mnuShowReport As MenuItem
    Public WithEvents mnuBringReportViewerToFront As MenuItem
    Public WithEvents mnureports As MenuItem
    Public WithEvents mnuUnivariateStatistics As MenuItem
    Public WithEvents ShowHistogramMenu As MenuItem
    Public WithEvents mnuShowCDF As MenuItem
    Public WithEvents mnuSignTest As MenuItem
    Public WithEvents mnuWilcoxonRankSumTest As MenuItem
    Public WithEvents mnuPairedStatistics As MenuItem
#End Region
#End Region

End Class
