' Stand-in for the Extreme numerics library (Extreme.Statistics.Distributions, discrete distributions), on MathNet.Numerics where it has them.
Imports MD = MathNet.Numerics.Distributions

Namespace Extreme.Statistics.Distributions
    Public MustInherit Class DiscreteDistribution
        Protected Pmf, Cdf As Func(Of Integer, Double)
        Protected Smp As Func(Of Integer)
        Protected Lo As Integer, Hi As Integer = Integer.MaxValue

        Protected Sub Use(d As MD.IDiscreteDistribution)
            Pmf = AddressOf d.Probability
            Cdf = Function(k) d.CumulativeDistribution(k)
            Smp = AddressOf d.Sample
            Lo = d.Minimum : Hi = d.Maximum
        End Sub

        Public Function Probability(k As Integer) As Double
            Return If(k < Lo OrElse k > Hi, 0, Pmf(k))
        End Function
        ''' <summary>P(X &lt;= k) when inclusive, else P(X &lt; k).</summary>
        Public Function LeftTailProbability(k As Integer, inclusive As Boolean) As Double
            Dim j = If(inclusive, CLng(k), k - 1L)
            If j < Lo Then Return 0
            If j >= Hi Then Return 1
            Return Cdf(CInt(j))
        End Function
        ''' <summary>Smallest k with P(X &lt;= k) >= probability.</summary>
        Public Function InverseDistributionFunction(probability As Double) As Integer
            If probability <= Cdf(Lo) OrElse Lo = Hi Then Return Lo
            Dim a As Long = Lo, b As Long, w As Long = 1
            Do
                b = Math.Min(a + w, CLng(Hi))
                If b >= Hi OrElse Cdf(CInt(b)) >= probability Then Exit Do
                a = b : w *= 2
            Loop
            Do While b - a > 1
                Dim m = (a + b) \ 2
                If Cdf(CInt(m)) < probability Then a = m Else b = m
            Loop
            Return CInt(b)
        End Function
        Public Function Sample() As Integer
            If Smp IsNot Nothing Then Return Smp()
            Return InverseDistributionFunction(ContinuousDistribution.Source.NextDouble())
        End Function
    End Class

    Public Class PoissonDistribution
        Inherits DiscreteDistribution
        Public Sub New(lambda As Double)
            Use(New MD.Poisson(lambda))
        End Sub
    End Class

    Public Class BinomialDistribution
        Inherits DiscreteDistribution
        Public Sub New(trials As Integer, probabilityOfSuccess As Double)
            Use(New MD.Binomial(probabilityOfSuccess, trials))
        End Sub
    End Class

    ''' <summary>Number of failures before the r-th success.</summary>
    Public Class NegativeBinomialDistribution
        Inherits DiscreteDistribution
        Public Sub New(successes As Integer, probabilityOfSuccess As Double)
            Use(New MD.NegativeBinomial(successes, probabilityOfSuccess))
            ' MathNet's own sampler draws from the wrong distribution: sample through the inverse instead.
            Smp = Nothing
        End Sub
    End Class

    ''' <summary>Successes among draws from a population of successes + failures.</summary>
    Public Class HypergeometricDistribution
        Inherits DiscreteDistribution
        Public Sub New(successes As Integer, failures As Integer, draws As Integer)
            Use(New MD.Hypergeometric(successes + failures, successes, draws))
        End Sub
    End Class

    ''' <summary>Number of failures before the first success: P(k) = p (1-p)^k, k >= 0.</summary>
    Public Class GeometricDistribution
        Inherits DiscreteDistribution
        Public Sub New(probabilityOfSuccess As Double)
            Dim p = probabilityOfSuccess
            ContinuousDistribution.Req(p > 0 AndAlso p <= 1)
            Pmf = Function(k) p * Math.Pow(1 - p, k)
            Cdf = Function(k) 1 - Math.Pow(1 - p, k + 1.0)
        End Sub
    End Class

    ''' <summary>Logarithmic series: P(k) = -p^k / (k ln(1-p)), k >= 1.</summary>
    Public Class LogarithmicSeriesDistribution
        Inherits DiscreteDistribution
        Public Sub New(p As Double)
            ContinuousDistribution.Req(p > 0 AndAlso p < 1)
            Lo = 1
            Dim c = -1 / Math.Log(1 - p)
            Pmf = Function(k) c * Math.Exp(k * Math.Log(p)) / k
            Cdf = Function(k)
                      Dim s = 0.0, t = 1.0
                      For j = 1 To k
                          t *= p
                          Dim term = c * t / j
                          s += term
                          If term < s * 1.0E-17 Then Exit For
                      Next
                      Return Math.Min(1, s)
                  End Function
        End Sub
    End Class
End Namespace
