Option Strict Off
Option Explicit On
''' <summary>
''' The direction codes of the correlation modeling step; only declared
''' (frmStepCorrelationModeling.ModelCheckAndControlHandlers), it holds nothing yet.
''' </summary>
Public Class cSADADirectionCodes
End Class
