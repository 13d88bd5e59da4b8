' Stand-in for the Extreme numerics library (Extreme.Statistics.Distributions, continuous distributions), on MathNet.Numerics where it has them.
Imports MD = MathNet.Numerics.Distributions
Imports SF = MathNet.Numerics.SpecialFunctions

Namespace Extreme.Statistics.Distributions
    ''' <summary>Common surface; each distribution sets Pdf/Cdf and, where known in closed form, Inv and Smp.</summary>
    Public MustInherit Class ContinuousDistribution
        Protected Pdf, Cdf, Inv As Func(Of Double, Double)
        Protected Smp As Func(Of Double)
        Protected Lo As Double = Double.NegativeInfinity, Hi As Double = Double.PositiveInfinity
        Friend Shared ReadOnly Source As System.Random = MathNet.Numerics.Random.SystemRandomSource.Default

        Protected Friend Shared Sub Req(ok As Boolean)
            If Not ok Then Throw New ArgumentOutOfRangeException("parameters", "Invalid distribution parameter.")
        End Sub

        ''' <summary>Hands on to a MathNet distribution, shifted by a location.</summary>
        Protected Sub Use(d As MD.IContinuousDistribution, Optional inverse As Func(Of Double, Double) = Nothing, Optional shift As Double = 0)
            Pdf = Function(x) d.Density(x - shift)
            Cdf = Function(x) If(x - shift <= d.Minimum, 0, If(x - shift >= d.Maximum, 1, d.CumulativeDistribution(x - shift)))
            If inverse IsNot Nothing Then Inv = Function(p) inverse(p) + shift
            Smp = Function() d.Sample() + shift
            Lo = d.Minimum + shift : Hi = d.Maximum + shift
        End Sub

        ''' <summary>ln K1(z); MathNet's BesselK1e is only right from z = 2 on.</summary>
        Protected Shared Function LogK1(z As Double) As Double
            Return If(z < 2, Math.Log(SF.BesselK1(z)), Math.Log(SF.BesselK1e(z)) - z)
        End Function

        ''' <summary>CDF by integrating the density from the nearer infinite end.</summary>
        Protected Function IntegratedCdf(x As Double, split As Double) As Double
            If Double.IsNaN(x) Then Return Double.NaN
            If x <= split Then Return Math.Max(0, Math.Min(1, MathNet.Numerics.Integrate.GaussKronrod(Pdf, Double.NegativeInfinity, x, 1.0E-12, 20, 21)))
            Return Math.Max(0, Math.Min(1, 1 - MathNet.Numerics.Integrate.GaussKronrod(Pdf, x, Double.PositiveInfinity, 1.0E-12, 20, 21)))
        End Function

        Public Function ProbabilityDensityFunction(x As Double) As Double
            Return Pdf(x)
        End Function
        Public Function LeftTailProbability(x As Double) As Double
            Return Cdf(x)
        End Function
        Public Function InverseDistributionFunction(probability As Double) As Double
            If Inv IsNot Nothing Then Return Inv(probability)
            If probability <= 0 Then Return Lo
            If probability >= 1 Then Return Hi
            ' bracket, then bisect to full precision
            Dim a = If(Double.IsInfinity(Lo), -1.0, Lo), b = If(Double.IsInfinity(Hi), a + 2, Hi), w = 1.0
            Do While Cdf(a) > probability : b = a : a -= w : w *= 2 : Loop
            w = 1
            Do While Cdf(b) < probability : a = b : b += w : w *= 2 : Loop
            For i = 1 To 2000
                Dim m = (a + b) / 2
                If m <= a OrElse m >= b Then Exit For
                If Cdf(m) < probability Then a = m Else b = m
            Next
            Return (a + b) / 2
        End Function
        Public Function Sample() As Double
            If Smp IsNot Nothing Then Return Smp()
            Return InverseDistributionFunction(Source.NextDouble())
        End Function
    End Class

    Public Class NormalDistribution
        Inherits ContinuousDistribution
        Public Sub New(mean As Double, standardDeviation As Double)
            Dim d As New MD.Normal(mean, standardDeviation) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class StudentTDistribution
        Inherits ContinuousDistribution
        Public Sub New(degreesOfFreedom As Double)
            Dim d As New MD.StudentT(0, 1, degreesOfFreedom) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
        ''' <summary>P(|T| > |t|).</summary>
        Public Function TwoTailedProbability(t As Double) As Double
            Return 2 * Cdf(-Math.Abs(t))
        End Function
    End Class

    Public Class ChiSquareDistribution
        Inherits ContinuousDistribution
        Public Sub New(degreesOfFreedom As Double)
            Dim d As New MD.ChiSquared(degreesOfFreedom) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
        Public Shared Function DistributionFunction(x As Double, degreesOfFreedom As Double) As Double
            Return MD.ChiSquared.CDF(degreesOfFreedom, x)
        End Function
    End Class

    Public Class FDistribution
        Inherits ContinuousDistribution
        Public Sub New(numeratorDegreesOfFreedom As Double, denominatorDegreesOfFreedom As Double)
            Dim d As New MD.FisherSnedecor(numeratorDegreesOfFreedom, denominatorDegreesOfFreedom) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class BetaDistribution
        Inherits ContinuousDistribution
        Public Sub New(alpha As Double, beta As Double)
            Dim d As New MD.Beta(alpha, beta) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class GammaDistribution
        Inherits ContinuousDistribution
        Public Sub New(shape As Double, scale As Double, location As Double)
            Dim d As New MD.Gamma(shape, 1 / scale) : Use(d, AddressOf d.InverseCumulativeDistribution, location)
        End Sub
    End Class

    ''' <summary>Exponential with scale b (mean b, rate 1/b).</summary>
    Public Class ExponentialDistribution
        Inherits ContinuousDistribution
        Public Sub New(scale As Double)
            Dim d As New MD.Exponential(1 / scale) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    ''' <summary>Erlang with k occurrences and scale (mean waiting time, 1/rate).</summary>
    Public Class ErlangDistribution
        Inherits ContinuousDistribution
        Public Sub New(occurrences As Integer, scale As Double)
            Req(occurrences > 0 AndAlso scale > 0)
            Dim d As New MD.Gamma(occurrences, 1 / scale) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class WeibullDistribution
        Inherits ContinuousDistribution
        Public Sub New(shape As Double, scale As Double, location As Double)
            Use(New MD.Weibull(shape, scale), Function(p) scale * Math.Pow(-Math.Log(1 - p), 1 / shape), location)
        End Sub
    End Class

    Public Class LognormalDistribution
        Inherits ContinuousDistribution
        Public Sub New(mu As Double, sigma As Double)
            Dim d As New MD.LogNormal(mu, sigma) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class LogisticDistribution
        Inherits ContinuousDistribution
        Public Sub New(location As Double, scale As Double)
            Dim d As New MD.Logistic(location, scale) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class LaplaceDistribution
        Inherits ContinuousDistribution
        Public Sub New(location As Double, scale As Double)
            Use(New MD.Laplace(location, scale), Function(p) If(p < 0.5, location + scale * Math.Log(2 * p), location - scale * Math.Log(2 - 2 * p)))
        End Sub
    End Class

    Public Class RayleighDistribution
        Inherits ContinuousDistribution
        Public Sub New(scale As Double)
            Dim d As New MD.Rayleigh(scale) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    ''' <summary>Pareto: F(x) = 1 - (scale/x)^shape for x >= scale.</summary>
    Public Class ParetoDistribution
        Inherits ContinuousDistribution
        Public Sub New(shape As Double, scale As Double)
            Dim d As New MD.Pareto(scale, shape) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class ContinuousUniformDistribution
        Inherits ContinuousDistribution
        Public Sub New()
            Dim d As New MD.ContinuousUniform(0, 1) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    Public Class TriangularDistribution
        Inherits ContinuousDistribution
        Public Sub New(lowerBound As Double, upperBound As Double, mode As Double)
            Dim d As New MD.Triangular(lowerBound, upperBound, mode) : Use(d, AddressOf d.InverseCumulativeDistribution)
        End Sub
    End Class

    ''' <summary>Inverse Gaussian (mean mu, shape lambda); with the shape alone, the Wald distribution (mu = 1).</summary>
    Public Class InverseGaussianDistribution
        Inherits ContinuousDistribution
        Public Sub New(mu As Double, lambda As Double)
            Use(New MD.InverseGaussian(mu, lambda))
        End Sub
        Public Sub New(lambda As Double)
            Me.New(1, lambda)
        End Sub
    End Class

    Public Class InverseGammaDistribution
        Inherits ContinuousDistribution
        Public Sub New(shape As Double, scale As Double)
            Use(New MD.InverseGamma(shape, scale), Function(p) scale / MD.Gamma.InvCDF(shape, 1, 1 - p))
        End Sub
    End Class

    ''' <summary>Maxwell with scale a: f(x) = sqrt(2/pi) x^2 exp(-x^2/(2a^2)) / a^3.</summary>
    Public Class MaxwellDistribution
        Inherits ContinuousDistribution
        Public Sub New(a As Double)
            Req(a > 0)
            Lo = 0
            Pdf = Function(x) If(x <= 0, 0, Math.Sqrt(2 / Math.PI) * x * x * Math.Exp(-x * x / (2 * a * a)) / (a * a * a))
            Cdf = Function(x) If(x <= 0, 0, SF.GammaLowerRegularized(1.5, x * x / (2 * a * a)))
            Inv = Function(p) a * Math.Sqrt(2 * SF.GammaLowerRegularizedInv(1.5, p))
        End Sub
    End Class

    ''' <summary>Gumbel (largest extreme value): F(x) = exp(-exp(-(x-location)/scale)).</summary>
    Public Class GumbelDistribution
        Inherits ContinuousDistribution
        Public Sub New(location As Double, scale As Double)
            Req(scale > 0)
            Pdf = Function(x)
                      Dim z = (x - location) / scale
                      Return Math.Exp(-z - Math.Exp(-z)) / scale
                  End Function
            Cdf = Function(x) Math.Exp(-Math.Exp(-(x - location) / scale))
            Inv = Function(p) location - scale * Math.Log(-Math.Log(p))
        End Sub
    End Class

    ''' <summary>Generalized Pareto: F(x) = 1 - (1 + shape (x-location)/scale)^(-1/shape).</summary>
    Public Class GeneralizedParetoDistribution
        Inherits ContinuousDistribution
        Public Sub New(shape As Double, scale As Double, location As Double)
            Req(scale > 0)
            Lo = location : If shape < 0 Then Hi = location - scale / shape
            Pdf = Function(x)
                      Dim z = (x - location) / scale
                      If z < 0 OrElse x > Hi Then Return 0
                      Return If(shape = 0, Math.Exp(-z), Math.Pow(1 + shape * z, -1 / shape - 1)) / scale
                  End Function
            Cdf = Function(x)
                      Dim z = (x - location) / scale
                      If z <= 0 Then Return 0
                      If x >= Hi Then Return 1
                      Return If(shape = 0, 1 - Math.Exp(-z), 1 - Math.Pow(1 + shape * z, -1 / shape))
                  End Function
            Inv = Function(p) location + scale * If(shape = 0, -Math.Log(1 - p), (Math.Pow(1 - p, -shape) - 1) / shape)
        End Sub
    End Class

    ''' <summary>Log-logistic: F(x) = 1 / (1 + ((x-location)/scale)^-shape) for x > location.</summary>
    Public Class LogLogisticDistribution
        Inherits ContinuousDistribution
        Public Sub New(location As Double, scale As Double, shape As Double)
            Req(scale > 0 AndAlso shape > 0)
            Lo = location
            Pdf = Function(x)
                      Dim z = (x - location) / scale
                      If z <= 0 Then Return 0
                      Dim zb = Math.Pow(z, shape)
                      Return shape / scale * zb / z / ((1 + zb) * (1 + zb))
                  End Function
            Cdf = Function(x) If(x <= location, 0, 1 / (1 + Math.Pow((x - location) / scale, -shape)))
            Inv = Function(p) location + scale * Math.Pow(p / (1 - p), 1 / shape)
        End Sub
    End Class

    ''' <summary>Transformed beta (alpha, gamma, tau, theta): F(x) = I_u(tau, alpha), u = v/(1+v), v = (x/theta)^gamma.
    ''' Burr is tau = 1, inverse Burr alpha = 1, inverse Pareto alpha = gamma = 1, paralogistic alpha = gamma, tau = 1.</summary>
    Public Class TransformedBetaDistribution
        Inherits ContinuousDistribution
        Public Sub New(alpha As Double, gamma As Double, tau As Double, scale As Double)
            Req(alpha > 0 AndAlso gamma > 0 AndAlso tau > 0 AndAlso scale > 0)
            Lo = 0
            Dim c = SF.GammaLn(alpha + tau) - SF.GammaLn(alpha) - SF.GammaLn(tau) + Math.Log(gamma)
            Pdf = Function(x)
                      If x <= 0 Then Return 0
                      Dim lv = gamma * Math.Log(x / scale)
                      Return Math.Exp(c + tau * lv - Math.Log(x) - (alpha + tau) * Log1pExp(lv))
                  End Function
            Cdf = Function(x)
                      If x <= 0 Then Return 0
                      Dim v = Math.Pow(x / scale, gamma)
                      If Double.IsInfinity(v) Then Return 1
                      Return SF.BetaRegularized(tau, alpha, v / (1 + v))
                  End Function
            Inv = Function(p)
                      If p <= 0 Then Return 0
                      If p >= 1 Then Return Double.PositiveInfinity
                      Dim u = MD.Beta.InvCDF(tau, alpha, p)
                      Return scale * Math.Pow(u / (1 - u), 1 / gamma)
                  End Function
        End Sub
        Private Shared Function Log1pExp(t As Double) As Double
            Return If(t > 30, t + Math.Exp(-t), Math.Log(1 + Math.Exp(t)))
        End Function
    End Class

    ''' <summary>Transformed gamma (alpha, tau, theta): F(x) = P(alpha, (x/theta)^tau).</summary>
    Public Class TransformedGammaDistribution
        Inherits ContinuousDistribution
        Public Sub New(alpha As Double, tau As Double, scale As Double)
            Req(alpha > 0 AndAlso tau > 0 AndAlso scale > 0)
            Lo = 0
            Pdf = Function(x)
                      If x <= 0 Then Return 0
                      Dim lu = tau * Math.Log(x / scale)
                      Return Math.Exp(Math.Log(tau) + alpha * lu - Math.Exp(lu) - Math.Log(x) - SF.GammaLn(alpha))
                  End Function
            Cdf = Function(x) If(x <= 0, 0, SF.GammaLowerRegularized(alpha, Math.Pow(x / scale, tau)))
            Inv = Function(p) If(p >= 1, Double.PositiveInfinity, scale * Math.Pow(SF.GammaLowerRegularizedInv(alpha, p), 1 / tau))
        End Sub
    End Class

    ''' <summary>Normal inverse Gaussian (location mu, tail heaviness alpha, asymmetry beta, scale delta), |beta| &lt; alpha.</summary>
    Public Class NormalInverseGaussianDistribution
        Inherits ContinuousDistribution
        Public Sub New(location As Double, alpha As Double, beta As Double, scale As Double)
            Req(alpha > 0 AndAlso Math.Abs(beta) < alpha AndAlso scale > 0)
            Dim g = Math.Sqrt(alpha * alpha - beta * beta)
            Pdf = Function(x)
                      Dim r = Math.Sqrt(scale * scale + (x - location) * (x - location))
                      Return Math.Exp(Math.Log(alpha * scale / (Math.PI * r)) + LogK1(alpha * r) + scale * g + beta * (x - location))
                  End Function
            Dim mean = location + scale * beta / g
            Cdf = Function(x) IntegratedCdf(x, mean)
        End Sub
    End Class

    ''' <summary>Hyperbolic (location mu, tail heaviness alpha, asymmetry beta, scale delta), |beta| &lt; alpha.</summary>
    Public Class HyperbolicDistribution
        Inherits ContinuousDistribution
        Public Sub New(location As Double, alpha As Double, beta As Double, scale As Double)
            Req(alpha > 0 AndAlso Math.Abs(beta) < alpha AndAlso scale > 0)
            Dim g = Math.Sqrt(alpha * alpha - beta * beta)
            Dim c = Math.Log(g / (2 * alpha * scale)) - LogK1(scale * g)
            Pdf = Function(x)
                      Dim r = Math.Sqrt(scale * scale + (x - location) * (x - location))
                      Return Math.Exp(c - alpha * r + beta * (x - location))
                  End Function
            Cdf = Function(x) IntegratedCdf(x, location)
        End Sub
    End Class

    ''' <summary>Piecewise-linear CDF through (lower, 0), (x(i), cdf(i)) ..., (upper, 1).</summary>
    Public Class PiecewiseDistribution
        Inherits ContinuousDistribution
        Public Sub New(lowerBound As Double, upperBound As Double, x As Double(), cdf As Double())
            Req(x.Length = cdf.Length AndAlso lowerBound < upperBound)
            Dim xs = {lowerBound}.Concat(x).Concat({upperBound}).ToArray(), ps = {0.0}.Concat(cdf).Concat({1.0}).ToArray()
            For i = 1 To xs.Length - 1
                Req(xs(i) >= xs(i - 1) AndAlso ps(i) >= ps(i - 1) AndAlso ps(i) <= 1)
            Next
            Lo = lowerBound : Hi = upperBound
            Dim seg = Function(t As Double) As Integer
                          For i = 0 To xs.Length - 2
                              If t < xs(i + 1) Then Return i
                          Next
                          Return xs.Length - 2
                      End Function
            Pdf = Function(t)
                      If t < lowerBound OrElse t >= upperBound Then Return 0
                      Dim i = seg(t)
                      Return (ps(i + 1) - ps(i)) / (xs(i + 1) - xs(i))
                  End Function
            Me.Cdf = Function(t)
                         If t <= lowerBound Then Return 0
                         If t >= upperBound Then Return 1
                         Dim i = seg(t)
                         Return ps(i) + (t - xs(i)) * (ps(i + 1) - ps(i)) / (xs(i + 1) - xs(i))
                     End Function
            Inv = Function(p)
                      If p <= 0 Then Return lowerBound
                      For i = 0 To ps.Length - 2
                          If p <= ps(i + 1) AndAlso ps(i + 1) > ps(i) Then Return xs(i) + (p - ps(i)) / (ps(i + 1) - ps(i)) * (xs(i + 1) - xs(i))
                      Next
                      Return upperBound
                  End Function
        End Sub
    End Class
End Namespace
