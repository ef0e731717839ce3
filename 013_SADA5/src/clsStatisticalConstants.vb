''' <summary>
''' Gives each summary statistic a fixed index from 1 to 24, so a statistics array or table can be
''' addressed by name instead of by number, and adds a second set of names for the statistics
''' offered as a screening basis. Because the indices start at 1, an array declared with StatsCount
''' as its upper bound holds all of them and leaves element 0 unused.
''' </summary>
Public Class clsStatisticalConstants
  ''' <summary>
  ''' Must stay equal to the largest index below, DataMode at 24; a new statistic needs the next
  ''' number and a raised count.
  ''' </summary>
  Public Const StatsCount As Short = 24

  Public Const DataMean As Short = 1
  Public Const DataVar As Short = 2
  Public Const DataConf As Short = 3
  Public Const DataRange As Short = 4
  Public Const DataMin As Short = 5
  Public Const DataMax As Short = 6
  Public Const ActualEastingMinimum As Short = 7
  Public Const ActualEastingMaximum As Short = 8
  Public Const ActualNorthingMinimum As Short = 9
  Public Const ActualNorthingMaximum As Short = 10
  Public Const ActualVerticalMinimum As Short = 11
  Public Const ActualVerticalMaximum As Short = 12
  Public Const MaximumDetectedX As Short = 13
  Public Const MaximumDetectedY As Short = 14
  Public Const MaximumDetectedZ As Short = 15
  Public Const MaximumDetectedValue As Short = 16
  Public Const ActualDataMean As Short = 17
  Public Const ActualDataConf As Short = 18
  Public Const ActualDataVar As Short = 19
  Public Const MinOfMaxDetectAndUCL As Short = 20
  Public Const NumberOfDetects As Short = 21
  Public Const NumberOfData As Short = 22
  Public Const DataMedian As Short = 23
  Public Const DataMode As Short = 24

  ' Statistics offered as the screening basis (frmScreeningCalculationOptions), the indices of
  ' the same statistics above, as RepresentativeConcentration reads them.
  Public Const smiMean As Short = DataMean
  ''' <summary>
  ''' These names add no slots: smiUCL95 reads index 3, the same entry as DataConf.
  ''' </summary>
  Public Const smiUCL95 As Short = DataConf
  Public Const smiMaximumValue As Short = DataMax
  Public Const smiMaxDetect As Short = MaximumDetectedValue
  Public Const smiMinOfMaxDetectAndUCL95 As Short = MinOfMaxDetectAndUCL

  Public Sub New()
  End Sub
End Class
