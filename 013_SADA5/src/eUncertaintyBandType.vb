Option Strict Off
Option Explicit On
''' <summary>
''' The uncertainty band kinds of clsRemedialDesign.UncertaintyBandType that the cost curves test:
''' 1 is the band of values around the threshold (the lower and upper remedial values).
''' </summary>
Public Enum eUncertaintyBandType
    UsesNearThresholdRange = 1
End Enum
