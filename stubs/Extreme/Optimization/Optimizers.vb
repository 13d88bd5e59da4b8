' Stand-in for the Extreme numerics library (one- and multi-dimensional optimizers of Extreme.Mathematics.Optimization):
' Nelder-Mead, BFGS and golden section hand on to MathNet.Numerics; Brent's minimiser and the bracket search are own code.
Imports Extreme.Mathematics.Algorithms
Imports MV = MathNet.Numerics.LinearAlgebra.Vector(Of Double)
Imports MathNet.Numerics.Optimization
Imports MOF = MathNet.Numerics.Optimization.ObjectiveFunction

Namespace Extreme.Mathematics.Optimization
    Public Class SolutionTest
        Public Property AbsoluteTolerance As Double = 0.000000001
        Public Property RelativeTolerance As Double = 0.00000001
    End Class

    Public MustInherit Class OptimizerBase
        Public Property ExtremumType As ExtremumType = ExtremumType.Minimum
        Public ReadOnly Property SolutionTest As New SolutionTest
        Public Property Status As AlgorithmStatus = AlgorithmStatus.Busy
        Public Property MinIterations As Integer
        ''' <summary>
        ''' Iteration limits in these optimizers come from this fixed constant, whereas the
        ''' library's optimizers let the caller set MaxIterations as a property; this stub has no
        ''' such setting.
        ''' </summary>
        Protected Const MaxIterations As Integer = 10000
        Public Property IterationsNeeded As Integer
        Public Property EvaluationsNeeded As Integer
        Public Property GradientEvaluationsNeeded As Integer
        Public Property EstimatedError As Double
        Protected ReadOnly Property Sign As Double
            Get
                Return If(ExtremumType = ExtremumType.Maximum, -1.0, 1.0)
            End Get
        End Property
        ' Minimised value: the objective (negated for a maximum); NaN counts as worst.
        Protected Function Clean(v As Double) As Double
            EvaluationsNeeded += 1
            v *= Sign
            Return If(Double.IsNaN(v), Double.PositiveInfinity, v)
        End Function
        Protected Sub Fail(ex As Exception)
            Status = If(TypeOf ex Is MathNet.Numerics.Optimization.MaximumIterationsException, AlgorithmStatus.IterationLimitExceeded, AlgorithmStatus.Failed)
        End Sub
    End Class

    Public MustInherit Class OneDimensionalOptimizer
        Inherits OptimizerBase
        Public Property ObjectiveFunction As Func(Of Double, Double)
        Private _a As Double = 0, _b As Double = 1
        Protected lo, mid, hi As Double

        Public Sub FindBracket(lowerBound As Double, upperBound As Double)
            _a = lowerBound : _b = upperBound
        End Sub
        Protected Function F(x As Double) As Double
            Return Clean(ObjectiveFunction(x))
        End Function
        ' Downhill expansion from the two given points until the middle one is lowest.
        Private Function Bracket() As Boolean
            Dim a = _a, b = _b, fa = F(a), fb = F(b), m0 = a + 0.381966011250105 * (b - a), fm = F(m0)
            ' The given points already hold a lower point between them: search there.
            If fm < fa AndAlso fm < fb Then
                lo = Math.Min(a, b) : hi = Math.Max(a, b) : mid = m0 : Return True
            End If
            If fb > fa Then
                Dim t = a : a = b : b = t : t = fa : fa = fb : fb = t
            End If
            Dim c = b + 1.618034 * (b - a), fc = F(c)
            For k = 1 To 100
                If fc > fb Then
                    lo = Math.Min(a, c) : hi = Math.Max(a, c) : mid = b : Return True
                End If
                a = b : fa = fb : b = c : fb = fc
                c = b + 1.618034 * (b - a) : fc = F(c)
            Next
            mid = If(fc < fb, c, b)
            Return False
        End Function
        Public Function FindExtremum() As Double
            Status = AlgorithmStatus.Busy : EvaluationsNeeded = 0 : IterationsNeeded = 0
            If Not Bracket() Then
                Status = AlgorithmStatus.Divergent : Return mid
            End If
            Try
                Return Search()
            Catch ex As Exception
                Fail(ex) : Return mid
            End Try
        End Function
        Protected MustOverride Function Search() As Double
    End Class

    Public Class BrentOptimizer
        Inherits OneDimensionalOptimizer
        Protected Overrides Function Search() As Double
            Const CG = 0.381966011250105
            Dim a = lo, b = hi, x = mid, w = mid, v = mid, fx = F(x), fw = fx, fv = fx, d = 0.0, e = 0.0, u, fu As Double
            For it = 1 To MaxIterations
                IterationsNeeded = it
                Dim xm = 0.5 * (a + b), tol1 = SolutionTest.RelativeTolerance * Math.Abs(x) + SolutionTest.AbsoluteTolerance / 2, tol2 = 2 * tol1
                If it > MinIterations AndAlso Math.Abs(x - xm) <= tol2 - 0.5 * (b - a) Then
                    Status = AlgorithmStatus.Converged : EstimatedError = (b - a) / 2 : Return x
                End If
                Dim golden = True
                If Math.Abs(e) > tol1 Then
                    Dim r = (x - w) * (fx - fv), q = (x - v) * (fx - fw), p = (x - v) * q - (x - w) * r
                    q = 2 * (q - r)
                    If q > 0 Then p = -p
                    q = Math.Abs(q)
                    Dim et = e
                    e = d
                    If Math.Abs(p) < Math.Abs(0.5 * q * et) AndAlso p > q * (a - x) AndAlso p < q * (b - x) Then
                        d = p / q : u = x + d : golden = False
                        If u - a < tol2 OrElse b - u < tol2 Then d = If(xm >= x, tol1, -tol1)
                    End If
                End If
                If golden Then
                    e = If(x >= xm, a - x, b - x) : d = CG * e
                End If
                u = If(Math.Abs(d) >= tol1, x + d, x + If(d >= 0, tol1, -tol1))
                fu = F(u)
                If fu <= fx Then
                    If u >= x Then a = x Else b = x
                    v = w : fv = fw : w = x : fw = fx : x = u : fx = fu
                Else
                    If u < x Then a = u Else b = u
                    If fu <= fw OrElse w = x Then
                        v = w : fv = fw : w = u : fw = fu
                    ElseIf fu <= fv OrElse v = x OrElse v = w Then
                        v = u : fv = fu
                    End If
                End If
            Next
            Status = AlgorithmStatus.IterationLimitExceeded
            Return x
        End Function
    End Class

    Public Class GoldenSectionOptimizer
        Inherits OneDimensionalOptimizer
        Protected Overrides Function Search() As Double
            Dim tol = Math.Max(SolutionTest.AbsoluteTolerance, SolutionTest.RelativeTolerance * Math.Abs(mid))
            Dim r = New GoldenSectionMinimizer(tol, MaxIterations, 0, 2, 2).FindMinimum(MOF.ScalarValue(AddressOf F), lo, hi)
            IterationsNeeded = r.Iterations : Status = AlgorithmStatus.Converged : EstimatedError = tol
            Return r.MinimizingPoint
        End Function
    End Class

    Public MustInherit Class MultidimensionalOptimizer
        Inherits OptimizerBase
        Public Property ObjectiveFunction As Func(Of Vector, Double)
        Public Property FastGradientFunction As Func(Of Vector, Vector, Vector)
        Public Property InitialGuess As Vector
        Public Property Extremum As Vector
        ' The lowest point the search has evaluated, kept when MathNet gives up.
        Protected Best As MV, BestValue As Double

        Protected Function F(x As MV) As Double
            Dim v = Clean(ObjectiveFunction(Vector.FromMathNet(x)))
            If v < BestValue Then Best = x.Clone() : BestValue = v
            Return v
        End Function
        Protected Function G(x As MV) As MV
            GradientEvaluationsNeeded += 1
            Dim r As Vector
            If FastGradientFunction IsNot Nothing Then
                r = FastGradientFunction(Vector.FromMathNet(x.Clone()), Vector.Create(x.Count))
            Else
                Dim gr = MV.Build.Dense(x.Count)
                For i = 0 To x.Count - 1
                    Dim h = 0.000001 * Math.Max(1, Math.Abs(x(i))), xp = x.Clone(), xm = x.Clone()
                    xp(i) += h : xm(i) -= h
                    gr(i) = Sign * (ObjectiveFunction(Vector.FromMathNet(xp)) - ObjectiveFunction(Vector.FromMathNet(xm))) / (2 * h)
                Next
                Return gr
            End If
            Return Sign * r.ToMathNet()
        End Function
        Public Function FindExtremum() As Vector
            Status = AlgorithmStatus.Busy : EvaluationsNeeded = 0 : GradientEvaluationsNeeded = 0 : IterationsNeeded = 0
            Dim x = InitialGuess.ToMathNet().Clone()
            Best = x : BestValue = Double.PositiveInfinity
            Try
                x = Search(x)
            Catch ex As Exception
                Fail(ex) : x = Best
            End Try
            Extremum = Vector.FromMathNet(x)
            Return Extremum
        End Function
        Protected MustOverride Function Search(x As MV) As MV
    End Class

    Public Class NelderMeadOptimizer
        Inherits MultidimensionalOptimizer
        Protected Overrides Function Search(x As MV) As MV
            ' MathNet tests the spread of function values; restarts from the best point until it settles
            ' (a restart that finds no better point would only repeat itself).
            Dim nm As New NelderMeadSimplex(Math.Min(SolutionTest.AbsoluteTolerance, 0.0000000001), MaxIterations)
            Status = AlgorithmStatus.IterationLimitExceeded
            For k = 1 To 20
                Dim r = nm.FindMinimum(MOF.Value(AddressOf F), x)
                Dim dx = (Best - x).InfinityNorm()
                x = Best : IterationsNeeded += r.Iterations
                If (IterationsNeeded >= MinIterations OrElse dx = 0) AndAlso dx <= SolutionTest.AbsoluteTolerance + SolutionTest.RelativeTolerance * x.InfinityNorm() Then Status = AlgorithmStatus.Converged : Exit For
            Next
            Return x
        End Function
    End Class

    Public Class QuasiNewtonOptimizer
        Inherits MultidimensionalOptimizer
        ''' <summary>
        ''' The method argument is ignored, so Search always runs BFGS, whereas the library's
        ''' QuasiNewtonOptimizer uses this argument to choose the update, such as DFP instead of
        ''' BFGS.
        ''' </summary>
        Public Sub New(method As QuasiNewtonMethod)
        End Sub
        Protected Overrides Function Search(x As MV) As MV
            Dim r = New BfgsMinimizer(0.00001, SolutionTest.AbsoluteTolerance, SolutionTest.AbsoluteTolerance, MaxIterations).FindMinimum(MOF.Gradient(AddressOf F, AddressOf G), x)
            IterationsNeeded = r.Iterations : Status = AlgorithmStatus.Converged
            EstimatedError = r.FunctionInfoAtMinimum.Gradient.L2Norm()
            Return r.MinimizingPoint
        End Function
    End Class
End Namespace
