' Declares the native routine BMEprobaMoments from BMEprobaMoments.dll, private to this module.
' Every argument goes by reference as Object, which the platform marshals as a variant, so callers
' pass boxed values.
Option Strict On
Option Explicit On


Module modBayesianMaximumEntropy

#Region "communication with DLL BMEprobaMoments"
    Private Declare Sub BMEprobaMoments Lib "BMEprobaMoments.dll" ( _
        ByRef ck As Object, _
        ByRef ch As Object, _
        ByRef cs As Object, _
        ByRef zh As Object, _
        ByRef softpdftype As Object, _
        ByRef nl As Object, _
        ByRef limi As Object, _
        ByRef probdens As Object, _
        ByRef covmodel As Object, _
        ByRef covparam As Object, _
        ByRef nhmax As Object, _
        ByRef nsmax As Object, _
        ByRef dmax As Object, _
        ByRef order As Object, _
        ByRef options As Object)
#End Region


End Module
