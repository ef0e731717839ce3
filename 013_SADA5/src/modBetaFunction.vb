''' <summary>
''' Evaluates the beta distribution density at p, working in logarithms so that large shape values
''' do not overflow. betafunctionpdf calls ln_gamma three times. ln_gamma moves its argument into
''' the range of ln_gamma_1_plus_A by the recurrence of the gamma function, or uses an asymptotic
''' series in 1/a² above 10.
''' </summary>
Module modBetaFunction
    Public Function betafunctionpdf(ByRef alpha As Double, ByRef beta As Double, ByRef p As Double) As Double
        Dim a As Double
        Dim b As Double
        ' Negative shapes, and p at or outside 0 and 1, give 0, which also keeps Math.Log away
        ' from zero and negative values.
        If alpha < 0 Or beta < 0 Then Return 0
        If p <= 0 Then Return 0
        If p >= 1 Then Return 0
        ' a is the log of Gamma(alpha+beta)/(Gamma(alpha)Gamma(beta)). With alpha = beta = 1 it is
        ' ln_gamma(2) - 2*ln_gamma(1) = 0, and b is 0 too, so the density is exp(0) = 1
        ' everywhere, as in the uniform case.
        a = ln_gamma(alpha + beta) - (ln_gamma(alpha) + ln_gamma(beta))
        b = (alpha - 1) * Math.Log(p) + (beta - 1) * Math.Log(1 - p)
        Return (Math.Exp((a + b)))
    End Function

#Region "ln_gamma(x) and ln_gamma_1_plus_A(x)"
    ' Natural Logarithm of Gamma Function  _ln( (x) )

    ' =========================================
    Function ln_gamma_1_plus_A(ByRef a As Double) As Double
        ' ln_Gamma(1+A) for -0.6 < A < 1.6
        '
        Dim c0 As Double = 0.577215664901533
        Dim c1 As Double = 0.844203922187225
        Dim c2 As Double = -0.168860593646662
        Dim c3 As Double = -0.780427615533591
        Dim c4 As Double = -0.402055799310489
        Dim c5 As Double = -0.0673562214325671
        Dim c6 As Double = -0.00271935708322958

        Dim d1 As Double = 2.88743195473681
        Dim d2 As Double = 3.12755088914843
        Dim d3 As Double = 1.56875193295039
        Dim d4 As Double = 0.361951990101499
        Dim d5 As Double = 0.0325038868253937
        Dim d6 As Double = 0.000667465618796164

        Dim e0 As Double = 0.422784335098467
        Dim e1 As Double = 0.848044614534529
        Dim e2 As Double = 0.565221050691933
        Dim e3 As Double = 0.156513060486551
        Dim e4 As Double = 0.017050248402265
        Dim e5 As Double = 0.000497958207639485

        Dim f1 As Double = 1.24313399877507
        Dim f2 As Double = 0.548042109832463
        Dim f3 As Double = 0.10155218743983
        Dim f4 As Double = 0.00713309612391
        Dim f5 As Double = 0.000116165475989616

        Dim W As Double
        Dim W_1 As Double
        Dim z As Double
        Dim res As Double

        ' Two rational fits split the range at 0.6. The upper one works in W = a - 1, so a = 1
        ' gives W = 0 and a result of 0, the log of Gamma(2).
        If a >= 0.6 Then
            ' for 0.6 <= a <= 1.6
            W = a - 0.5 - 0.5
            W_1 = ((((e5 * W + e4) * W + e3) * W + e2) * W + e1) _
                    * W + e0
            W_1 = W_1 / (((((f5 * W + f4) * W + f3) * W + f2) _
                    * W + f1) * W + 1)
            res = W * W_1
            Return (res)
        Else
            ' for -0.6 <= a < 0.6
            W_1 = ((((((c6 * a + c5) * a + c4) * a + c3) * a + c2) _
                    * a + c1) * a + c0)
            W_1 = W_1 / ((((((d6 * a + d5) * a + d4) * a + d3) _
                    * a + d2) * a + d1) * a + 1)
            res = -a * W_1
            Return (res)
        End If
    End Function

    ' =========================================
    Function ln_gamma(ByRef a As Double) As Double
        ' _ln(_gamma(a))

        Dim bp As Double = 0.418938533204673
        Dim b0 As Double = 0.0833333333333333
        Dim b1 As Double = -0.00277777777760991
        Dim b2 As Double = 0.00079365066682539
        Dim b3 As Double = -0.00059520293135187
        Dim b4 As Double = 0.000837308034031215
        Dim b5 As Double = -0.00165322962780713

        Dim i As Integer
        Dim W As Double
        Dim _Z As Double
        Dim res As Double

        If a <= 0.8 Then
            ' Uses Gamma(a) = Gamma(1+a)/a, so a must be above zero for the log.
            res = ln_gamma_1_plus_A(a) - Math.Log(a)
            Return (res)
        End If
        If a <= 2.25 Then
            ' for 0.8 < a <= 2.25
            _Z = (a - 0.5) - 0.5
            res = ln_gamma_1_plus_A(_Z)
            Return (res)
        End If
        If a <= 10 Then
            ' for 2.25 < a <= 10
            W = a - 1.25
            _Z = a : res = 1
            For i = 1 To W
                _Z = _Z - 1
                res = _Z * res
            Next
            W = _Z - 1
            res = ln_gamma_1_plus_A(W) + Math.Log(res)
            Return (res)
        End If
        ' for a > 10
        _Z = (1 / a) ^ 2
        res = (((((b5 * _Z + b4) * _Z + b3) * _Z + b2) * _Z + b1) * _Z + b0) / a
        Return (bp + res + (a - 0.5) * (Math.Log(a) - 1))
    End Function
#End Region
End Module
