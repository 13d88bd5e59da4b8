' Stand-in for the Extreme numerics library (Extreme.Mathematics.Optimization.QuadraticProgram): own dual active-set
' (Goldfarb-Idnani) solver on MathNet.Numerics' Cholesky factor.
Imports MM = MathNet.Numerics.LinearAlgebra.Matrix(Of Double)

Namespace Extreme.Mathematics.Optimization
    Public Class QuadraticProgram
        Private ReadOnly c As Double(), H As Double(,), A As Double(,), rlo, rhi, xlo, xhi As Double()
        Public Property ExtremumType As ExtremumType = ExtremumType.Minimum
        Public Property Status As OptimizationModelStatus = OptimizationModelStatus.Unknown

        ' First numberOfEqualities rows are A x = b, the rest A x <= b; variables are nonnegative.
        Public Sub New(linearTerm As Vector, quadraticTerm As Matrix, constraintMatrix As Matrix, rightHandSide As Vector, numberOfEqualities As Integer)
            Me.New(linearTerm, quadraticTerm, constraintMatrix, LinearProgram.RowLower(rightHandSide, numberOfEqualities), rightHandSide, Vector.CreateConstant(linearTerm.Length, 0), Vector.CreateConstant(linearTerm.Length, Double.PositiveInfinity))
        End Sub
        Public Sub New(linearTerm As Vector, quadraticTerm As Matrix, constraintMatrix As Matrix, minimumConstraintValues As Vector, maximumConstraintValues As Vector, lowerBounds As Vector, upperBounds As Vector)
            c = linearTerm.ToArray() : H = quadraticTerm.ToMathNet().ToArray() : A = constraintMatrix.ToMathNet().ToArray()
            rhi = maximumConstraintValues.ToArray() : rlo = minimumConstraintValues.ToArray()
            xlo = lowerBounds.ToArray() : xhi = upperBounds.ToArray()
        End Sub

        Public Function Solve() As Vector
            Dim s = If(ExtremumType = ExtremumType.Maximum, -1.0, 1.0), n = c.Length
            Dim Hs(n - 1, n - 1) As Double, cs(n - 1) As Double, x As Double() = Nothing, mult As Double() = Nothing
            For i = 0 To n - 1
                cs(i) = s * c(i)
                For j = 0 To n - 1 : Hs(i, j) = s * H(i, j) : Next
            Next
            Status = QPCore.Solve(Hs, cs, A, rlo, rhi, xlo, xhi, x, mult)
            Return Vector.Create(x)
        End Function
    End Class

    Friend NotInheritable Class QPCore
        ' min c'x + x'Hx/2 subject to rlo <= A x <= rhi, xlo <= x <= xhi. rowMult(i) is the multiplier of row i,
        ' so that c + H x = sum(rowMult(i) * A(i,:)) + bound terms at the solution.
        Friend Shared Function Solve(H As Double(,), c As Double(), A As Double(,), rlo As Double(), rhi As Double(), xlo As Double(), xhi As Double(), ByRef x As Double(), ByRef rowMult As Double()) As OptimizationModelStatus
            Dim n = c.Length, m = If(A Is Nothing, 0, A.GetLength(0))
            Dim cn As New List(Of Double()), b As New List(Of Double), src As New List(Of Integer), sg As New List(Of Double)
            Dim row = Function(i As Integer, s As Double)
                          Dim r(n - 1) As Double
                          For j = 0 To n - 1 : r(j) = s * A(i, j) : Next
                          Return r
                      End Function
            Dim add = Sub(r As Double(), bb As Double, i As Integer, s As Double)
                          cn.Add(r) : b.Add(bb) : src.Add(i) : sg.Add(s)
                      End Sub
            For i = 0 To m - 1
                If rlo(i) = rhi(i) Then add(row(i, 1), rlo(i), i, 1)
            Next
            Dim nEq = cn.Count
            For i = 0 To m - 1
                If rlo(i) = rhi(i) Then Continue For
                If rlo(i) > Double.NegativeInfinity Then add(row(i, 1), rlo(i), i, 1)
                If rhi(i) < Double.PositiveInfinity Then add(row(i, -1), -rhi(i), i, -1)
            Next
            For j = 0 To n - 1
                Dim e(n - 1) As Double
                e(j) = 1
                If xlo(j) > Double.NegativeInfinity Then add(e, xlo(j), -1, 1)
                If xhi(j) < Double.PositiveInfinity Then
                    Dim e2(n - 1) As Double
                    e2(j) = -1
                    add(e2, -xhi(j), -1, -1)
                End If
            Next
            Dim u As Double() = Nothing
            Dim st = New GoldfarbIdnani(H, c).Run(cn, b, nEq, x, u)
            rowMult = New Double(m - 1) {}
            For k = 0 To cn.Count - 1
                If src(k) >= 0 Then rowMult(src(k)) += sg(k) * u(k)
            Next
            Return st
        End Function
    End Class

    ' Dual method for min c'x + x'Hx/2 subject to N(k)'x = b(k) (k < nEq) and N(k)'x >= b(k); J = L^-T, J'N_active = [R; 0].
    Friend Class GoldfarbIdnani
        Private ReadOnly n As Integer, Jm As Double(,), Rm As Double(,), c As Double()
        Private q As Integer

        Friend Sub New(H As Double(,), c As Double())
            n = c.Length : Me.c = c
            Dim Hm = MM.Build.DenseOfArray(H), md = 0.0
            For i = 0 To n - 1 : md = Math.Max(md, Math.Abs(H(i, i))) : Next
            If md = 0 Then md = 1
            Dim ridge = 0.0, L As MM = Nothing
            Do
                Try
                    L = (Hm + MM.Build.DenseIdentity(n) * ridge).Cholesky().Factor
                    Dim ok = True
                    For i = 0 To n - 1
                        If Not (L(i, i) * L(i, i) > 0.00000000001 * md) Then ok = False
                    Next
                    If ok Then Exit Do
                Catch ex As ArgumentException
                End Try
                ridge = If(ridge = 0, 0.0000000001 * md, ridge * 100)
            Loop
            Jm = L.Inverse().Transpose().ToArray()
            Rm = New Double(n - 1, n - 1) {}
        End Sub

        Private Shared Function Dot(a As Double(), b As Double()) As Double
            Dim s = 0.0
            For i = 0 To a.Length - 1 : s += a(i) * b(i) : Next
            Return s
        End Function
        ' d = Jm'np, z = J2 d2 (primal step), r = Rm^-1 d1 (dual step).
        Private Sub Directions(np As Double(), d As Double(), z As Double(), r As Double())
            For j = 0 To n - 1
                Dim s = 0.0
                For k = 0 To n - 1 : s += Jm(k, j) * np(k) : Next
                d(j) = s
            Next
            For k = 0 To n - 1
                Dim s = 0.0
                For j = q To n - 1 : s += Jm(k, j) * d(j) : Next
                z(k) = s
            Next
            For i = q - 1 To 0 Step -1
                Dim s = d(i)
                For j = i + 1 To q - 1 : s -= Rm(i, j) * r(j) : Next
                r(i) = s / Rm(i, i)
            Next
        End Sub
        Private Sub Rotate(j1 As Integer, j2 As Integer, cc As Double, ss As Double)
            For k = 0 To n - 1
                Dim a1 = Jm(k, j1), a2 = Jm(k, j2)
                Jm(k, j1) = cc * a1 + ss * a2 : Jm(k, j2) = -ss * a1 + cc * a2
            Next
        End Sub
        Private Sub AddConstraint(d As Double())
            For j = n - 1 To q + 1 Step -1
                If d(j) = 0 Then Continue For
                Dim h = Math.Sqrt(d(j - 1) * d(j - 1) + d(j) * d(j)), cc = d(j - 1) / h, ss = d(j) / h
                d(j - 1) = h : d(j) = 0
                Rotate(j - 1, j, cc, ss)
            Next
            For k = 0 To q : Rm(k, q) = d(k) : Next
            q += 1
        End Sub
        Private Sub DropConstraint(l As Integer, act As Integer(), u As Double())
            For k = l To q - 2
                act(k) = act(k + 1) : u(k) = u(k + 1)
                For i = 0 To q - 1 : Rm(i, k) = Rm(i, k + 1) : Next
            Next
            For j = l To q - 2
                Dim a = Rm(j, j), bb = Rm(j + 1, j), h = Math.Sqrt(a * a + bb * bb)
                If h = 0 Then Continue For
                Dim cc = a / h, ss = bb / h
                For col = j To q - 2
                    Dim r1 = Rm(j, col), r2 = Rm(j + 1, col)
                    Rm(j, col) = cc * r1 + ss * r2 : Rm(j + 1, col) = -ss * r1 + cc * r2
                Next
                Rotate(j, j + 1, cc, ss)
            Next
            For i = 0 To n - 1 : Rm(i, q - 1) = 0 : Rm(q - 1, i) = 0 : Next
            q -= 1
        End Sub

        Friend Function Run(cn As List(Of Double()), b As List(Of Double), nEq As Integer, ByRef x As Double(), ByRef uOut As Double()) As OptimizationModelStatus
            Dim mc = cn.Count, d(n - 1) As Double, z(n - 1) As Double, r(n - 1) As Double, u(n) As Double, act(n) As Integer, active(mc - 1) As Boolean
            x = New Double(n - 1) {}
            uOut = New Double(mc - 1) {}
            Dim status = OptimizationModelStatus.Solved
            For j = 0 To n - 1
                Dim s = 0.0
                For k = 0 To n - 1 : s += Jm(k, j) * c(k) : Next
                For k = 0 To n - 1 : x(k) -= Jm(k, j) * s : Next
            Next
            For k = 0 To nEq - 1
                Directions(cn(k), d, z, r)
                Dim zn = Dot(z, cn(k)), s = Dot(cn(k), x) - b(k)
                If Math.Abs(zn) <= 0.000000000001 * Dot(d, d) Then
                    If Math.Abs(s) > 0.000000001 * (1 + Math.Abs(b(k))) Then status = OptimizationModelStatus.Infeasible : GoTo Done
                    Continue For
                End If
                Dim t = -s / zn
                For i = 0 To n - 1 : x(i) += t * z(i) : Next
                For i = 0 To q - 1 : u(i) -= t * r(i) : Next
                AddConstraint(d) : act(q - 1) = k : u(q - 1) = t : active(k) = True
            Next
            Dim it = 0
            Do
                it += 1
                If it > 50 * (mc + n) Then status = OptimizationModelStatus.IterationLimitExceeded : Exit Do
                Dim p = -1, smin = 0.0
                For k = nEq To mc - 1
                    If active(k) Then Continue For
                    Dim s = Dot(cn(k), x) - b(k)
                    If s < -0.000000001 * (1 + Math.Abs(b(k))) AndAlso s < smin Then p = k : smin = s
                Next
                If p < 0 Then Exit Do
                Dim uplus = 0.0
                Do
                    Directions(cn(p), d, z, r)
                    Dim t1 = Double.PositiveInfinity, l = -1
                    For i = 0 To q - 1
                        If act(i) >= nEq AndAlso r(i) > 0 AndAlso u(i) / r(i) < t1 Then t1 = u(i) / r(i) : l = i
                    Next
                    Dim zn = Dot(z, cn(p)), s = Dot(cn(p), x) - b(p)
                    Dim t2 = If(zn > 0.000000000001 * Dot(d, d), -s / zn, Double.PositiveInfinity)
                    Dim t = Math.Min(t1, t2)
                    If Double.IsInfinity(t) Then status = OptimizationModelStatus.Infeasible : GoTo Done
                    For i = 0 To q - 1 : u(i) -= t * r(i) : Next
                    uplus += t
                    If Double.IsInfinity(t2) Then
                        active(act(l)) = False : DropConstraint(l, act, u) : Continue Do
                    End If
                    For i = 0 To n - 1 : x(i) += t * z(i) : Next
                    If t2 <= t1 Then
                        AddConstraint(d) : act(q - 1) = p : u(q - 1) = uplus : active(p) = True
                        Exit Do
                    End If
                    active(act(l)) = False : DropConstraint(l, act, u)
                Loop
            Loop
            ' polish: put x back onto the active constraints (removes round-off of the regularised factor)
            For pass = 1 To 2
                For i = 0 To q - 1
                    Dim v = b(act(i)) - Dot(cn(act(i)), x)
                    For k = 0 To i - 1 : v -= Rm(k, i) * r(k) : Next
                    r(i) = v / Rm(i, i)
                Next
                For k = 0 To n - 1
                    For i = 0 To q - 1 : x(k) += Jm(k, i) * r(i) : Next
                Next
            Next
Done:
            For i = 0 To q - 1 : uOut(act(i)) = u(i) : Next
            Return status
        End Function
    End Class
End Namespace
