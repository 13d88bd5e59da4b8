' Stand-in for the Extreme numerics library: AndersonDarlingTest (normality) and LjungBoxTest.
Imports MathNet.Numerics.Distributions

Namespace Extreme.Statistics.Tests

    ''' <summary>Anderson-Darling test of normality with mean and standard deviation estimated from the sample.
    ''' Statistic is A²; PValue uses D'Agostino and Stephens' formulas for A²(1 + 0.75/n + 2.25/n²).</summary>
    Public Class AndersonDarlingTest
        Inherits SimpleHypothesisTest
        Public Sub New(sample As NumericalVariable)
            Dim x = sample.ToArray().OrderBy(Function(v) v).ToArray(), n = x.Length
            Dim m = sample.Mean, s = sample.StandardDeviation, a = 0.0
            For i = 0 To n - 1
                a += (2 * i + 1) * (Math.Log(Normal.CDF(m, s, x(i))) + Math.Log(1 - Normal.CDF(m, s, x(n - 1 - i))))
            Next
            Statistic = -n - a / n
            Dim z = Statistic * (1 + 0.75 / n + 2.25 / (n * n))
            PValue = If(z >= 0.6, Math.Exp(1.2937 - 5.709 * z + 0.0186 * z * z),
                     If(z >= 0.34, Math.Exp(0.9177 - 4.279 * z - 1.38 * z * z),
                     If(z >= 0.2, 1 - Math.Exp(-8.318 + 42.796 * z - 59.938 * z * z),
                        1 - Math.Exp(-13.436 + 101.14 * z - 223.73 * z * z))))
        End Sub
    End Class

    ''' <summary>Ljung-Box test of no autocorrelation up to the given lag: Q = n(n+2) sum r(k)²/(n-k), chi-square with lag degrees of freedom.</summary>
    Public Class LjungBoxTest
        Inherits SimpleHypothesisTest
        Public Sub New(data As NumericalVariable, lag As Integer)
            Dim x = data.ToArray(), n = x.Length, r = TimeSeriesAnalysis.TimeSeriesFunctions.Acf(x, lag), s = 0.0
            For k = 1 To lag
                s += r(k) * r(k) / (n - k)
            Next
            Statistic = n * (n + 2) * s
            PValue = 1 - ChiSquared.CDF(lag, Statistic)
        End Sub
    End Class

End Namespace
