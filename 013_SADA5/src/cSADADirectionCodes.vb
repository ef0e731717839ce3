Option Strict Off
Option Explicit On
''' <summary>
''' The direction codes of the correlation modeling step; only declared
''' (frmStepCorrelationModeling.5), it holds nothing yet.
''' </summary>
Public Class cSADADirectionCodes
End Class
