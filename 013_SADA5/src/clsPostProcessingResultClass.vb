Public Class clsPostProcessingResultClass
    'this is not in poststructure to make it easier to clone and also to make it  easier to add more variables/remove variables
    Public NumOfSimWithExceedances As Integer 'N-times
    Public NumOfSimWithExceedVolsTooLarge As Integer
    Public NumberOfSimulations As Integer 'N = number of Monte Carlo simulations
    Public DistributionOfVolumes() As Double 'V.j
    Public MaximumPermittedVolumeForExceedence As Double
    Public DecisionCriteria As String
    Public SimulationResultNameUponWhichResultsAreBased As String
    ''' <summary>
    ''' Share of simulations with an exceedance, rounded to two decimals through the "Fixed" format:
    ''' 37 of 120 gives 0.3083, returned as 0.31. No simulations gives 0 rather than a division by
    ''' zero.
    ''' </summary>
    Public Function ProbabilityOfExceeding() As Double
        'N-times / N
        If NumberOfSimulations = 0 Then
            ProbabilityOfExceeding = 0
        Else
            ProbabilityOfExceeding = CDbl(Format(NumOfSimWithExceedances / NumberOfSimulations, "Fixed"))
        End If
    End Function
    ''' <summary>
    ''' Same rounding and zero rule as ProbabilityOfExceeding, applied to the count whose exceedance
    ''' volumes are too large.
    ''' </summary>
    Public Function ProbabilityOfExceedingWithVolumesThatAreTooLarge() As Double
        'N-times / N
        If NumberOfSimulations = 0 Then
            ProbabilityOfExceedingWithVolumesThatAreTooLarge = 0
        Else
            ProbabilityOfExceedingWithVolumesThatAreTooLarge = CDbl(Format(NumOfSimWithExceedVolsTooLarge / NumberOfSimulations, "Fixed"))
        End If
    End Function
End Class
