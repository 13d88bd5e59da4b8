' Stand-in for the Extreme numerics library (Extreme.Mathematics.Optimization.LinearProgram): own two-phase simplex
' on a dense tableau, with branch and bound for integer variables.
Namespace Extreme.Mathematics.Optimization
    Public Class LinearProgramVariable
        Public Property IsInteger As Boolean
        Public Property LowerBound As Double
        Public Property UpperBound As Double
    End Class

    Public Class LinearProgram
        Private ReadOnly c As Double(), A As Double(,), rlo, rhi As Double()
        Public ReadOnly Property Variables As New List(Of LinearProgramVariable)
        Public Property ExtremumType As ExtremumType = ExtremumType.Minimum
        Public Property Status As OptimizationModelStatus = OptimizationModelStatus.Unknown
        Private dual As Double()

        ' First numberOfEqualities rows are A x = b, the rest A x <= b; variables are nonnegative.
        Public Sub New(costVector As Vector, constraintMatrix As Matrix, rightHandSide As Vector, numberOfEqualities As Integer)
            Me.New(costVector, constraintMatrix, RowLower(rightHandSide, numberOfEqualities), rightHandSide, Vector.CreateConstant(costVector.Length, 0), Vector.CreateConstant(costVector.Length, Double.PositiveInfinity))
        End Sub
        Public Sub New(costVector As Vector, constraintMatrix As Matrix, minimumConstraintValues As Vector, maximumConstraintValues As Vector, lowerBounds As Vector, upperBounds As Vector)
            c = costVector.ToArray() : A = constraintMatrix.ToMathNet().ToArray() : rhi = maximumConstraintValues.ToArray() : rlo = minimumConstraintValues.ToArray()
            For j = 0 To c.Length - 1
                Variables.Add(New LinearProgramVariable With {.LowerBound = lowerBounds(j), .UpperBound = upperBounds(j)})
            Next
        End Sub

        Friend Shared Function RowLower(b As Vector, numberOfEqualities As Integer) As Vector
            Return Vector.Create(Enumerable.Range(0, b.Length).Select(Function(i) If(i < numberOfEqualities, b(i), Double.NegativeInfinity)).ToArray())
        End Function

        Public Function GetDualSolution() As Vector
            Return If(dual Is Nothing, Nothing, Vector.Create(dual))
        End Function

        Public Function Solve() As Vector
            Dim n = c.Length, s = If(ExtremumType = ExtremumType.Maximum, -1.0, 1.0), cs(n - 1) As Double
            For j = 0 To n - 1 : cs(j) = s * c(j) : Next
            Dim lo = Variables.Select(Function(v) v.LowerBound).ToArray(), hi = Variables.Select(Function(v) v.UpperBound).ToArray()
            Dim best = Double.PositiveInfinity, bx As Double() = Nothing, nodes = 0
            Status = OptimizationModelStatus.Infeasible
            Dim bb As Action(Of Double(), Double()) = Nothing
            bb = Sub(l As Double(), h As Double())
                     nodes += 1
                     If nodes > 20000 Then Status = OptimizationModelStatus.IterationLimitExceeded : Return
                     Dim x As Double() = Nothing, y As Double() = Nothing, obj As Double
                     Dim st = Simplex.Solve(cs, A, rlo, rhi, l, h, x, y, obj)
                     If st = OptimizationModelStatus.Unbounded AndAlso nodes = 1 Then Status = st
                     If st <> OptimizationModelStatus.Solved OrElse obj >= best - 0.000000001 * (1 + Math.Abs(best)) Then Return
                     Dim k = -1, fr = 0.000001
                     For j = 0 To n - 1
                         Dim f = Math.Abs(x(j) - Math.Round(x(j)))
                         If Variables(j).IsInteger AndAlso f > fr Then k = j : fr = f
                     Next
                     If k < 0 Then
                         best = obj : bx = x : dual = y : Status = OptimizationModelStatus.Solved : Return
                     End If
                     Dim h2 = CType(h.Clone(), Double()), l2 = CType(l.Clone(), Double())
                     h2(k) = Math.Floor(x(k)) : l2(k) = Math.Ceiling(x(k))
                     bb(l, h2) : bb(l2, h)
                 End Sub
            bb(lo, hi)
            If bx Is Nothing Then Return Nothing
            For j = 0 To n - 1
                If Variables(j).IsInteger Then bx(j) = Math.Round(bx(j))
            Next
            For i = 0 To dual.Length - 1 : dual(i) *= s : Next
            Return Vector.Create(bx)
        End Function
    End Class

    Friend NotInheritable Class Simplex
        ' min c'x subject to rlo <= A x <= rhi, xlo <= x <= xhi. y(i) = d(optimal value)/d(bound of row i).
        Friend Shared Function Solve(c As Double(), A As Double(,), rlo As Double(), rhi As Double(), xlo As Double(), xhi As Double(), ByRef x As Double(), ByRef y As Double(), ByRef obj As Double) As OptimizationModelStatus
            Dim n = c.Length, m0 = rlo.Length, Inf = Double.PositiveInfinity
            ' standard-form columns: x(orig) = off + sgn * xs(col)
            Dim cOrig As New List(Of Integer), cSgn As New List(Of Double), off(n - 1) As Double
            For j = 0 To n - 1
                If xlo(j) > xhi(j) Then Return OptimizationModelStatus.Infeasible
                If xlo(j) > -Inf Then
                    off(j) = xlo(j) : cOrig.Add(j) : cSgn.Add(1)
                ElseIf xhi(j) < Inf Then
                    off(j) = xhi(j) : cOrig.Add(j) : cSgn.Add(-1)
                Else
                    cOrig.Add(j) : cSgn.Add(1) : cOrig.Add(j) : cSgn.Add(-1)
                End If
            Next
            Dim ns = cOrig.Count
            ' rows: coefficients over standard columns, rhs, kind (0 =, 1 <=, -1 >=), original row (-1 for bounds)
            Dim rows As New List(Of Double()), rhs As New List(Of Double), kind As New List(Of Integer), orig As New List(Of Integer)
            For i = 0 To m0 - 1
                Dim r(ns - 1) As Double, bshift = 0.0
                For k = 0 To ns - 1 : r(k) = A(i, cOrig(k)) * cSgn(k) : Next
                For j = 0 To n - 1 : bshift += A(i, j) * off(j) : Next
                If rlo(i) = rhi(i) Then
                    rows.Add(r) : rhs.Add(rlo(i) - bshift) : kind.Add(0) : orig.Add(i)
                Else
                    If rhi(i) < Inf Then rows.Add(r) : rhs.Add(rhi(i) - bshift) : kind.Add(1) : orig.Add(i)
                    If rlo(i) > -Inf Then rows.Add(r) : rhs.Add(rlo(i) - bshift) : kind.Add(-1) : orig.Add(i)
                End If
            Next
            For k = 0 To ns - 1
                Dim j = cOrig(k)
                If cSgn(k) = 1 AndAlso xlo(j) > -Inf AndAlso xhi(j) < Inf Then
                    Dim r(ns - 1) As Double
                    r(k) = 1
                    rows.Add(r) : rhs.Add(xhi(j) - xlo(j)) : kind.Add(1) : orig.Add(-1)
                End If
            Next
            Dim m = rows.Count, nsl = kind.Where(Function(kd) kd <> 0).Count(), nc = ns + nsl + m
            ' tableau: m rows + objective row; columns: standard vars, slacks, one identity column per row, rhs
            Dim T(m, nc) As Double, basis(m - 1) As Integer, neg(m - 1) As Boolean, isArt(m - 1) As Boolean
            Dim sc = ns
            For i = 0 To m - 1
                Dim sg = If(rhs(i) < 0, -1.0, 1.0)
                neg(i) = sg < 0
                For k = 0 To ns - 1 : T(i, k) = sg * rows(i)(k) : Next
                T(i, nc) = sg * rhs(i)
                T(i, ns + nsl + i) = 1
                basis(i) = ns + nsl + i : isArt(i) = True
                If kind(i) <> 0 Then
                    T(i, sc) = sg * kind(i)
                    If T(i, sc) = 1 Then basis(i) = sc : isArt(i) = False
                    sc += 1
                End If
            Next
            Dim cost(nc - 1) As Double
            ' phase 1
            For i = 0 To m - 1
                If isArt(i) Then cost(ns + nsl + i) = 1
            Next
            Dim st = Run(T, basis, cost, m, nc, ns + nsl)
            If T(m, nc) < -0.0000001 * (1 + rhs.Sum(Function(v) Math.Abs(v))) Then Return OptimizationModelStatus.Infeasible
            For i = 0 To m - 1
                If basis(i) >= ns + nsl Then
                    For k = 0 To ns + nsl - 1
                        If Math.Abs(T(i, k)) > 0.000000001 Then Pivot(T, basis, m, nc, i, k) : Exit For
                    Next
                End If
            Next
            ' phase 2
            Array.Clear(cost, 0, nc)
            For k = 0 To ns - 1 : cost(k) = c(cOrig(k)) * cSgn(k) : Next
            st = Run(T, basis, cost, m, nc, ns + nsl)
            If st <> OptimizationModelStatus.Solved Then Return st
            Dim xs(nc - 1) As Double
            For i = 0 To m - 1 : xs(basis(i)) = T(i, nc) : Next
            x = CType(off.Clone(), Double())
            For k = 0 To ns - 1 : x(cOrig(k)) += cSgn(k) * xs(k) : Next
            obj = 0
            For j = 0 To n - 1 : obj += c(j) * x(j) : Next
            y = New Double(m0 - 1) {}
            For i = 0 To m - 1
                If orig(i) >= 0 Then y(orig(i)) += If(neg(i), 1, -1) * T(m, ns + nsl + i)
            Next
            Return OptimizationModelStatus.Solved
        End Function

        Private Shared Sub Pivot(T As Double(,), basis As Integer(), m As Integer, nc As Integer, r As Integer, k As Integer)
            Dim p = T(r, k)
            For j = 0 To nc : T(r, j) /= p : Next
            For i = 0 To m
                Dim f = T(i, k)
                If i = r OrElse f = 0 Then Continue For
                For j = 0 To nc : T(i, j) -= f * T(r, j) : Next
            Next
            basis(r) = k
        End Sub

        ' Simplex iterations; objective row m holds reduced costs, T(m, nc) = -objective. Columns >= nEnter never enter.
        Private Shared Function Run(T As Double(,), basis As Integer(), cost As Double(), m As Integer, nc As Integer, nEnter As Integer) As OptimizationModelStatus
            For j = 0 To nc
                Dim s = If(j < nc, cost(j), 0.0)
                For i = 0 To m - 1 : s -= cost(basis(i)) * T(i, j) : Next
                T(m, j) = s
            Next
            Dim bland = False, degen = 0
            For it = 1 To 50000
                Dim k = -1, best = -0.000000001
                For j = 0 To nEnter - 1
                    If T(m, j) < best Then
                        k = j : best = T(m, j)
                        If bland Then Exit For
                    End If
                Next
                If k < 0 Then Return OptimizationModelStatus.Solved
                Dim r = -1, ratio = Double.PositiveInfinity
                For i = 0 To m - 1
                    If T(i, k) > 0.000000001 Then
                        Dim q = T(i, nc) / T(i, k)
                        If q < ratio - 0.000000000001 OrElse (q <= ratio + 0.000000000001 AndAlso r >= 0 AndAlso basis(i) < basis(r)) Then r = i : ratio = q
                    End If
                Next
                If r < 0 Then Return OptimizationModelStatus.Unbounded
                degen = If(ratio < 0.000000000001, degen + 1, 0) : bland = degen > 50
                Pivot(T, basis, m, nc, r, k)
            Next
            Return OptimizationModelStatus.IterationLimitExceeded
        End Function
    End Class
End Namespace
