' Stand-in for the Extreme numerics library (Extreme.Mathematics.Optimization.NonlinearProgram): own sequential quadratic
' programming (damped BFGS Hessian, L1 merit line search) over the QuadraticProgram solver.
Namespace Extreme.Mathematics.Optimization
    Public Class SolutionReport
        Public Property Status As SolutionStatus = SolutionStatus.Unknown
        Public Property IterationsNeeded As Integer
    End Class

    Public Class NonlinearProgram
        Private ReadOnly f As Func(Of Vector, Double), fg As Func(Of Vector, Vector, Vector)
        Private ReadOnly A As Double(,), rlo, rhi, xlo, xhi As Double()
        Private ReadOnly cons As New List(Of Tuple(Of Func(Of Vector, Double), ConstraintType, Double, Func(Of Vector, Vector, Vector)))
        Public Property InitialGuess As Vector
        Public Property ExtremumType As ExtremumType = ExtremumType.Minimum
        Public ReadOnly Property SolutionReport As New SolutionReport

        Public Sub New(objective As Func(Of Vector, Double), gradient As Func(Of Vector, Vector, Vector), linearConstraints As Matrix, minimumConstraintValues As Vector, maximumConstraintValues As Vector, lowerBounds As Vector, upperBounds As Vector)
            f = objective : fg = gradient
            A = linearConstraints.ToMathNet().ToArray() : rlo = minimumConstraintValues.ToArray() : rhi = maximumConstraintValues.ToArray()
            xlo = lowerBounds.ToArray() : xhi = upperBounds.ToArray()
        End Sub

        Public Sub AddNonlinearConstraint(constraint As Func(Of Vector, Double), type As ConstraintType, value As Double, gradient As Func(Of Vector, Vector, Vector))
            cons.Add(Tuple.Create(constraint, type, value, gradient))
        End Sub

        Public Function Solve() As Vector
            Dim n = xlo.Length, nc = cons.Count, ml = rlo.Length, s = If(ExtremumType = ExtremumType.Maximum, -1.0, 1.0)
            Dim x(n - 1) As Double
            For j = 0 To n - 1
                x(j) = If(InitialGuess Is Nothing, 0, InitialGuess(j))
                x(j) = Math.Min(Math.Max(x(j), xlo(j)), xhi(j))
            Next
            Dim F = Function(v As Double()) s * Me.f(Vector.Create(v))
            Dim G = Function(gf As Func(Of Vector, Vector, Vector), v As Double()) gf(Vector.Create(v), Vector.Create(v.Length)).ToArray()
            Dim CV = Function(i As Integer, v As Double()) cons(i).Item1(Vector.Create(v)) - cons(i).Item3
            ' constraint violation of row values: nonlinear first, then linear rows
            Dim Viol = Function(v As Double()) As Double
                           Dim t = 0.0
                           For i = 0 To nc - 1
                               Dim h = CV(i, v)
                               t += If(cons(i).Item2 = ConstraintType.Equal, Math.Abs(h), If(cons(i).Item2 = ConstraintType.LessThanOrEqual, Math.Max(0, h), Math.Max(0, -h)))
                           Next
                           For i = 0 To ml - 1
                               Dim r = 0.0
                               For j = 0 To n - 1 : r += A(i, j) * v(j) : Next
                               t += Math.Max(0, rlo(i) - r) + Math.Max(0, r - rhi(i))
                           Next
                           Return t
                       End Function
            Dim B(n - 1, n - 1) As Double
            For j = 0 To n - 1 : B(j, j) = 1 : Next
            Dim rho = 1.0, fx = F(x), gx As Double() = Nothing, jc(nc - 1)() As Double
            Dim Eval = Sub(v As Double())
                           gx = G(fg, v)
                           For j = 0 To n - 1 : gx(j) *= s : Next
                           For i = 0 To nc - 1 : jc(i) = G(cons(i).Item4, v) : Next
                       End Sub
            Eval(x)
            SolutionReport.Status = SolutionStatus.IterationLimitExceeded
            For it = 1 To 200
                SolutionReport.IterationsNeeded = it
                ' QP subproblem in the step d
                Dim AA(nc + ml - 1, n - 1) As Double, lo(nc + ml - 1) As Double, hi(nc + ml - 1) As Double, dl(n - 1) As Double, dh(n - 1) As Double
                For i = 0 To nc - 1
                    Dim h = CV(i, x)
                    For j = 0 To n - 1 : AA(i, j) = jc(i)(j) : Next
                    lo(i) = If(cons(i).Item2 = ConstraintType.LessThanOrEqual, Double.NegativeInfinity, -h)
                    hi(i) = If(cons(i).Item2 = ConstraintType.GreaterThanOrEqual, Double.PositiveInfinity, -h)
                Next
                For i = 0 To ml - 1
                    Dim r = 0.0
                    For j = 0 To n - 1 : AA(nc + i, j) = A(i, j) : r += A(i, j) * x(j) : Next
                    lo(nc + i) = rlo(i) - r : hi(nc + i) = rhi(i) - r
                Next
                For j = 0 To n - 1 : dl(j) = xlo(j) - x(j) : dh(j) = xhi(j) - x(j) : Next
                Dim d As Double() = Nothing, lam As Double() = Nothing
                If QPCore.Solve(B, gx, AA, lo, hi, dl, dh, d, lam) <> OptimizationModelStatus.Solved Then
                    SolutionReport.Status = SolutionStatus.Infeasible : Exit For
                End If
                Dim dn = 0.0, xn = 0.0, gd = 0.0
                For j = 0 To n - 1 : dn = Math.Max(dn, Math.Abs(d(j))) : xn = Math.Max(xn, Math.Abs(x(j))) : gd += gx(j) * d(j) : Next
                For i = 0 To nc + ml - 1 : rho = Math.Max(rho, 1.5 * Math.Abs(lam(i))) : Next
                Dim v0 = Viol(x)
                If dn <= 0.000000001 * (1 + xn) AndAlso v0 <= 0.00000001 Then SolutionReport.Status = SolutionStatus.OptimalSolutionFound : Exit For
                ' line search on the L1 merit function
                Dim m0 = fx + rho * v0, slope = gd - rho * v0, alpha = 1.0, xt(n - 1) As Double, ft = 0.0
                For ls = 1 To 40
                    For j = 0 To n - 1 : xt(j) = x(j) + alpha * d(j) : Next
                    ft = F(xt)
                    If ft + rho * Viol(xt) <= m0 + 0.0001 * alpha * Math.Min(slope, 0) Then Exit For
                    alpha /= 2
                Next
                ' Lagrangian gradient difference for the BFGS update
                Dim gl0(n - 1) As Double, sv(n - 1) As Double, yv(n - 1) As Double
                For j = 0 To n - 1
                    gl0(j) = gx(j)
                    For i = 0 To nc - 1 : gl0(j) -= lam(i) * jc(i)(j) : Next
                Next
                x = CType(xt.Clone(), Double()) : fx = ft
                Eval(x)
                For j = 0 To n - 1
                    Dim gl = gx(j)
                    For i = 0 To nc - 1 : gl -= lam(i) * jc(i)(j) : Next
                    sv(j) = alpha * d(j) : yv(j) = gl - gl0(j)
                Next
                Dim Bs(n - 1) As Double, sBs = 0.0, sy = 0.0
                For i = 0 To n - 1
                    For j = 0 To n - 1 : Bs(i) += B(i, j) * sv(j) : Next
                    sBs += sv(i) * Bs(i) : sy += sv(i) * yv(i)
                Next
                If sBs <= 1.0E-300 Then Continue For
                If sy < 0.2 * sBs Then
                    Dim th = 0.8 * sBs / (sBs - sy)
                    sy = 0
                    For j = 0 To n - 1 : yv(j) = th * yv(j) + (1 - th) * Bs(j) : sy += sv(j) * yv(j) : Next
                End If
                For i = 0 To n - 1
                    For j = 0 To n - 1 : B(i, j) += yv(i) * yv(j) / sy - Bs(i) * Bs(j) / sBs : Next
                Next
            Next
            Return Vector.Create(x)
        End Function
    End Class
End Namespace
