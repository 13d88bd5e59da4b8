' Stand-in for Excel: the built-in worksheet functions the add-in calls (LINEST, WORKDAY, EOMONTH, PERCENTILE, BINOMDIST ...).
Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra

Namespace Microsoft.Office.Interop.Excel

    Friend Class XlErr
        Inherits Exception
        Public ReadOnly E As CellError
        Public Sub New(e As CellError)
            Me.E = e
        End Sub
    End Class

    Friend Module Builtins
        ''' <summary>Calls a built-in by name: arguments and results follow the XLL conventions (Range for references, 0-based arrays).</summary>
        Friend Function Invoke(app As _Application, name As String, a As Object(), Optional strict As Boolean = False) As Object
            Try
                Return Norm([Call](app, name.ToUpperInvariant(), a))
            Catch ex As XlErr
                Return ex.E
            Catch ex As MissingMemberException When strict
                Throw
            Catch ex As MissingMemberException
                Return CellError.Name
            Catch ex As Exception
                Return CellError.Value
            End Try
        End Function

        Private Function Arg(a As Object(), i As Integer) As Object
            If i >= a.Length OrElse IsMissing(a(i)) Then Return Nothing
            Return a(i)
        End Function
        Private Function Given(a As Object(), i As Integer) As Boolean
            Return i < a.Length AndAlso Not IsMissing(a(i)) AndAlso a(i) IsNot Nothing
        End Function
        Private Function Num(x As Object) As Double
            Dim v = ToNum(x)
            If TypeOf v Is CellError Then Throw New XlErr(CType(v, CellError))
            Return CDbl(v)
        End Function
        Private Function Bool(x As Object, dflt As Boolean) As Boolean
            x = Deref(x)
            If x Is Nothing OrElse IsMissing(x) Then Return dflt
            If TypeOf x Is String Then Return CStr(x).Equals("TRUE", StringComparison.OrdinalIgnoreCase)
            Return Num(x) <> 0
        End Function
        ''' <summary>The numbers of ranges/arrays/values (text and blanks in ranges are skipped; errors raise).</summary>
        Private Function Nums(ParamArray xs As Object()) As List(Of Double)
            Dim l As New List(Of Double)
            For Each x In xs
                If IsMissing(x) Then Continue For
                Dim isRef = TypeOf x Is Range OrElse TypeOf Norm(x) Is Object(,)
                For Each v In ToMatrix(x)
                    If TypeOf v Is CellError Then Throw New XlErr(CType(v, CellError))
                    If TypeOf v Is Double Then
                        l.Add(CDbl(v))
                    ElseIf Not isRef AndAlso v IsNot Nothing Then
                        l.Add(Num(v))
                    End If
                Next
            Next
            Return l
        End Function
        Private Function NumErr() As XlErr
            Return New XlErr(CellError.Num)
        End Function

        Private Function [Call](app As _Application, n As String, a As Object()) As Object
            Select Case n
                ' --- the ones the add-in asks for through CallWorksheetFunction ---
                Case "LINEST" : Return LinEst(Arg(a, 0), Arg(a, 1), Bool(Arg(a, 2), True), Bool(Arg(a, 3), False))
                Case "WORKDAY" : Return WorkDay(Num(Arg(a, 0)), Num(Arg(a, 1)), Arg(a, 2))
                Case "NETWORKDAYS" : Return NetWorkDays(Num(Arg(a, 0)), Num(Arg(a, 1)), Arg(a, 2))
                Case "EOMONTH"
                    Dim d = Date.FromOADate(Math.Floor(Num(Arg(a, 0)))).AddMonths(CInt(Math.Truncate(Num(Arg(a, 1)))))
                    Return New Date(d.Year, d.Month, Date.DaysInMonth(d.Year, d.Month)).ToOADate()
                Case "EDATE" : Return Date.FromOADate(Math.Floor(Num(Arg(a, 0)))).AddMonths(CInt(Math.Truncate(Num(Arg(a, 1))))).ToOADate()
                Case "PERCENTILE"
                    Dim v = Nums(Arg(a, 0)), k = Num(Arg(a, 1))
                    If v.Count = 0 OrElse k < 0 OrElse k > 1 Then Throw NumErr()
                    v.Sort()
                    Dim p = k * (v.Count - 1), lo = CInt(Math.Floor(p))
                    Return If(lo + 1 < v.Count, v(lo) + (p - lo) * (v(lo + 1) - v(lo)), v(lo))
                Case "BINOMDIST"
                    Dim x = Math.Floor(Num(Arg(a, 0))), t = Math.Floor(Num(Arg(a, 1))), p = Num(Arg(a, 2))
                    If x < 0 OrElse x > t OrElse p < 0 OrElse p > 1 Then Throw NumErr()
                    Return If(Bool(Arg(a, 3), False), Distributions.Binomial.CDF(p, CInt(t), x), Distributions.Binomial.PMF(p, CInt(t), CInt(x)))
                Case "POISSON"
                    Dim x = Math.Floor(Num(Arg(a, 0))), m = Num(Arg(a, 1))
                    If x < 0 OrElse m < 0 Then Throw NumErr()
                    If m = 0 Then Return 1.0 * If(x = 0 OrElse Bool(Arg(a, 2), False), 1, 0)
                    Return If(Bool(Arg(a, 2), False), Distributions.Poisson.CDF(m, x), Distributions.Poisson.PMF(m, CInt(x)))
                Case "NEGBINOMDIST"
                    Dim f = Math.Floor(Num(Arg(a, 0))), s = Math.Floor(Num(Arg(a, 1))), p = Num(Arg(a, 2))
                    If f < 0 OrElse s < 1 OrElse p < 0 OrElse p > 1 Then Throw NumErr()
                    Return Math.Exp(SpecialFunctions.BinomialLn(CInt(f + s - 1), CInt(s - 1))) * Math.Pow(p, s) * Math.Pow(1 - p, f)
                Case "HYPGEOMDIST"
                    Dim x = Math.Floor(Num(Arg(a, 0))), sn = Math.Floor(Num(Arg(a, 1))), ps = Math.Floor(Num(Arg(a, 2))), pn = Math.Floor(Num(Arg(a, 3)))
                    If x < 0 OrElse x > sn OrElse x > ps OrElse sn > pn OrElse ps > pn OrElse sn - x > pn - ps OrElse pn <= 0 Then Throw NumErr()
                    Return Math.Exp(SpecialFunctions.BinomialLn(CInt(ps), CInt(x)) + SpecialFunctions.BinomialLn(CInt(pn - ps), CInt(sn - x)) - SpecialFunctions.BinomialLn(CInt(pn), CInt(sn)))
                Case "GAMMALN"
                    Dim x = Num(Arg(a, 0))
                    If x <= 0 Then Throw NumErr()
                    Return SpecialFunctions.GammaLn(x)
                Case "IRR" : Return Irr(Nums(Arg(a, 0)), If(Given(a, 1), Num(a(1)), 0.1))
                Case "EVALUATE"
                    Dim ws = If(app.Callers.Count > 0, app.Callers.Peek().Ws, app.ActiveSheet)
                    Return Deref(app.EvalText(CStr(ToText(Arg(a, 0))), ws))
                Case "CALLER"
                    Return If(CObj(app.Caller), CellError.Ref)
                Case "SHEETNM"
                    Dim r = If(TryCast(Arg(a, 0), Range), app.Caller)
                    If r Is Nothing Then Return CellError.Ref
                    Return "[" & r.Ws.Book.Name & "]" & r.Ws.Name
                Case "VOLATILE"
                    app.MarkVolatile()
                    Return True
                ' --- the ones in formulas the add-in writes or names ---
                Case "SUM" : Return Nums(a).Sum()
                Case "SQRT"
                    Dim x = Num(Arg(a, 0))
                    If x < 0 Then Throw NumErr()
                    Return Math.Sqrt(x)
                Case "EXP" : Return Math.Exp(Num(Arg(a, 0)))
                Case "RAND"
                    app.MarkVolatile()
                    Return Rnd.NextDouble()
                Case "NORMSINV"
                    Dim p = Num(Arg(a, 0))
                    If p <= 0 OrElse p >= 1 Then Throw NumErr()
                    Return Distributions.Normal.InvCDF(0, 1, p)
                Case "IF"
                    Dim c = Deref(Arg(a, 0))
                    If TypeOf c Is CellError Then Return c
                    If Bool(c, False) Then Return If(Given(a, 1), a(1), CObj(True))
                    Return If(Given(a, 2), a(2), CObj(False))
                Case Else : Throw New MissingMemberException("The function is not available: " & n)
            End Select
        End Function
        Private ReadOnly Rnd As New System.Random()

        ''' <summary>Serial dates to skip: weekends and the holidays given.</summary>
        Private Function Holidays(h As Object) As HashSet(Of Double)
            Return New HashSet(Of Double)(If(h Is Nothing, New List(Of Double), Nums(h)).Select(Function(d) Math.Floor(d)))
        End Function
        Private Function IsWorkDay(d As Double, hol As HashSet(Of Double)) As Boolean
            Dim w = Date.FromOADate(d).DayOfWeek
            Return w <> DayOfWeek.Saturday AndAlso w <> DayOfWeek.Sunday AndAlso Not hol.Contains(d)
        End Function
        Private Function WorkDay(start As Double, days As Double, h As Object) As Double
            Dim hol = Holidays(h), d = Math.Floor(start), n = CInt(Math.Truncate(days)), s = Math.Sign(n)
            While n <> 0
                d += s
                If IsWorkDay(d, hol) Then n -= s
            End While
            Return d
        End Function
        Private Function NetWorkDays(a As Double, b As Double, h As Object) As Double
            Dim hol = Holidays(h), lo = Math.Floor(Math.Min(a, b)), hi = Math.Floor(Math.Max(a, b)), n = 0
            For d = lo To hi
                If IsWorkDay(d, hol) Then n += 1
            Next
            Return If(a > b, -n, n)
        End Function
        ''' <summary>
        ''' Excel's IRR gives #NUM! when 20 iterations do not settle on a rate. This stub instead
        ''' runs up to 50 Newton steps from the guess and then bisects between -0.9999 and 10. It
        ''' can therefore return a rate where Excel gives #NUM!, and it reaches #NUM! only when the
        ''' NPV has the same sign at both ends of that interval.
        ''' </summary>
        Private Function Irr(v As List(Of Double), guess As Double) As Double
            Dim npv = Function(r As Double) v.Select(Function(c, i) c / Math.Pow(1 + r, i)).Sum()
            Dim r0 = guess
            For it = 1 To 50
                Dim f = npv(r0), df = v.Select(Function(c, i) -i * c / Math.Pow(1 + r0, i + 1)).Sum()
                If df = 0 Then Exit For
                Dim r1 = r0 - f / df
                If Math.Abs(r1 - r0) < 0.0000001 Then Return r1
                r0 = r1
            Next
            Dim lo = -0.9999, hi = 10.0
            If Math.Sign(npv(lo)) = Math.Sign(npv(hi)) Then Throw NumErr()
            For it = 1 To 200
                Dim m = (lo + hi) / 2
                If Math.Sign(npv(m)) = Math.Sign(npv(lo)) Then lo = m Else hi = m
            Next
            Return (lo + hi) / 2
        End Function

        ''' <summary>Excel's LINEST: least squares of y on the columns (or rows) of x; coefficients last-to-first then b; with stats, 5 rows.</summary>
        Private Function LinEst(ky As Object, kx As Object, cons As Boolean, stats As Boolean) As Object(,)
            Dim ym = ToMatrix(ky)
            Dim y = ym.Cast(Of Object).Select(Function(v) Num(v)).ToArray(), n = y.Length
            Dim rowWise = ym.GetLength(0) = 1 AndAlso n > 1
            Dim xs As Double(,)
            If kx Is Nothing Then
                xs = New Double(n - 1, 0) {}
                For i = 0 To n - 1 : xs(i, 0) = i + 1 : Next
            Else
                Dim xm = ToMatrix(kx)
                Dim byRows = If(xm.GetLength(0) = n AndAlso Not (rowWise AndAlso xm.GetLength(1) = n), True, False)
                Dim k0 = If(byRows, xm.GetLength(1), xm.GetLength(0))
                If (If(byRows, xm.GetLength(0), xm.GetLength(1))) <> n Then Throw New XlErr(CellError.Ref)
                xs = New Double(n - 1, k0 - 1) {}
                For i = 0 To n - 1
                    For j = 0 To k0 - 1
                        xs(i, j) = Num(If(byRows, xm(i, j), xm(j, i)))
                    Next
                Next
            End If
            Dim k = xs.GetLength(1), p = k + If(cons, 1, 0)
            Dim xm2 = Matrix(Of Double).Build.Dense(n, p, Function(i, j) If(j < k, xs(i, j), 1.0))
            Dim yv = Vector(Of Double).Build.Dense(y)
            ' Excel's LINEST detects x columns that are collinear, drops them, and shows 0 as
            ' their coefficients. This stub solves the full design matrix by QR with no such
            ' check, so redundant columns are kept in the solution.
            Dim beta = xm2.QR().Solve(yv)
            Dim fit = xm2 * beta
            Dim ssres = (yv - fit).DotProduct(yv - fit)
            Dim mean = If(cons, y.Average(), 0.0)
            Dim ssreg = fit.Select(Function(f) (f - mean) * (f - mean)).Sum()
            Dim df = n - p
            Dim res(If(stats, 4, 0), k) As Object
            For i = 0 To res.GetLength(0) - 1
                For j = 0 To k
                    res(i, j) = CellError.NA
                Next
            Next
            For j = 0 To k - 1
                res(0, j) = beta(k - 1 - j)
            Next
            res(0, k) = If(cons, beta(k), 0.0)
            If stats Then
                Dim s2 = If(df > 0, ssres / df, Double.NaN)
                Dim cov = (xm2.Transpose() * xm2).Inverse() * s2
                For j = 0 To k - 1
                    res(1, j) = Math.Sqrt(cov(k - 1 - j, k - 1 - j))
                Next
                If cons Then res(1, k) = Math.Sqrt(cov(k, k))
                res(2, 0) = If(ssreg + ssres = 0, 1.0, ssreg / (ssreg + ssres))
                res(2, 1) = Math.Sqrt(s2)
                res(3, 0) = If(ssres = 0, CObj(CellError.Num), (ssreg / k) / (ssres / df))
                res(3, 1) = CDbl(df)
                res(4, 0) = ssreg : res(4, 1) = ssres
            End If
            Return res
        End Function
    End Module

End Namespace
