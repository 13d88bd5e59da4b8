' Stand-in for the Extreme numerics library (Extreme.Mathematics.Calculus, .EquationSolvers and .Curves): integration,
' root finding and cubic splines handed on to MathNet.Numerics.

Namespace Extreme.Mathematics.Calculus
    Public Class AdaptiveIntegrator
        Public Property RelativeTolerance As Double = 0.0000000001
        ''' <summary>
        ''' ConvergenceCriterion is stored but never read in this stub: Integrate always hands
        ''' RelativeTolerance to MathNet's Gauss-Kronrod routine. The library's integrator uses this
        ''' property to choose which tolerance test ends the iteration.
        ''' </summary>
        Public Property ConvergenceCriterion As ConvergenceCriterion = ConvergenceCriterion.WithinRelativeTolerance

        Public Function Integrate(integrand As Func(Of Double, Double), lowerBound As Double, upperBound As Double) As Double
            Dim err, l1 As Double
            Return MathNet.Numerics.Integrate.GaussKronrod(integrand, lowerBound, upperBound, err, l1, RelativeTolerance, 15, 15)
        End Function
    End Class
End Namespace

Namespace Extreme.Mathematics.EquationSolvers
    Public Class DekkerBrentSolver
        Public Property LowerBound As Double
        Public Property UpperBound As Double
        Public Property TargetFunction As Func(Of Double, Double)

        Public Function Solve() As Double
            Dim root As Double
            Return If(MathNet.Numerics.RootFinding.Brent.TryFindRoot(TargetFunction, LowerBound, UpperBound, 0.00000001, 1000, root), root, Double.NaN)
        End Function
    End Class
End Namespace

Namespace Extreme.Mathematics.Curves
    ' Polynomial c0 + c1 t + c2 t^2 + ... in powers of t.
    Public Class PolynomialBase
        Public ReadOnly Property Parameters As Vector
        Public Sub New(coefficients As Double())
            Parameters = Vector.Create(coefficients)
        End Sub
    End Class

    ' Natural cubic spline through the points.
    Public Class CubicSpline
        Private ReadOnly s As MathNet.Numerics.Interpolation.CubicSpline, x As Double()
        Public Sub New(xValues As Double(), yValues As Double())
            x = CType(xValues.Clone(), Double())
            Array.Sort(x)
            s = MathNet.Numerics.Interpolation.CubicSpline.InterpolateNatural(xValues, yValues)
        End Sub
        Public Function GetIntervalPolynomial(t As Double) As PolynomialBase
            Dim i = Array.BinarySearch(x, t)
            If i < 0 Then i = (Not i) - 1
            i = Math.Max(0, Math.Min(i, x.Length - 2))
            Dim a = x(i), h = x(i + 1) - a
            ' coefficients in powers of (t - a), then expanded in powers of t
            Dim b0 = s.Interpolate(a), b1 = s.Differentiate(a), b2 = s.Differentiate2(a) / 2, b3 = (s.Differentiate2(x(i + 1)) - s.Differentiate2(a)) / (6 * h)
            Return New PolynomialBase({b0 - b1 * a + b2 * a * a - b3 * a * a * a, b1 - 2 * b2 * a + 3 * b3 * a * a, b2 - 3 * b3 * a, b3})
        End Function
    End Class
End Namespace
