' Stand-in for the Extreme numerics library: ArimaModel and TimeSeriesFunctions (differencing, ACF, PACF).
Imports Extreme.Mathematics
Imports MathNet.Numerics.Optimization
Imports ML = MathNet.Numerics.LinearAlgebra

Namespace Extreme.Statistics.TimeSeriesAnalysis

    Public NotInheritable Class TimeSeriesFunctions
        Private Sub New()
        End Sub

        ''' <summary>Applies the first difference d times; the result is d values shorter.</summary>
        Public Shared Function Difference(data As NumericalVariable, d As Integer) As NumericalVariable
            Dim a = data.ToArray()
            For k = 1 To d : a = Difference(a) : Next
            Return New NumericalVariable(data.Name, a)
        End Function
        Friend Shared Function Difference(a As Double()) As Double()
            Return Enumerable.Range(1, a.Length - 1).Select(Function(t) a(t) - a(t - 1)).ToArray()
        End Function

        Friend Shared Function Acf(x As Double(), maxLag As Integer) As Double()
            Dim n = x.Length, m = x.Average(), r(maxLag) As Double
            Dim c0 = x.Sum(Function(v) (v - m) * (v - m))
            For k = 0 To maxLag
                Dim s = 0.0
                For t = 0 To n - 1 - k
                    s += (x(t) - m) * (x(t + k) - m)
                Next
                r(k) = s / c0
            Next
            Return r
        End Function

        ''' <summary>Sample autocorrelations for lags 0 to maxLag (element 0 is 1).</summary>
        Public Shared Function AutocorrelationFunction(data As NumericalVariable, maxLag As Integer) As Vector
            Return Vector.Create(Acf(data.ToArray(), maxLag))
        End Function

        ' Durbin-Levinson: partial autocorrelations (element 0 is 1) and the AR(K) Yule-Walker coefficients.
        Friend Shared Function DurbinLevinson(r As Double(), ByRef phi As Double()) As Double()
            Dim kMax = r.Length - 1, pacf(kMax) As Double
            pacf(0) = 1 : phi = New Double(kMax) {}
            For k = 1 To kMax
                Dim num = r(k), den = 1.0
                For j = 1 To k - 1
                    num -= phi(j) * r(k - j) : den -= phi(j) * r(j)
                Next
                Dim a = num / den, nphi = CType(phi.Clone(), Double())
                nphi(k) = a
                For j = 1 To k - 1
                    nphi(j) = phi(j) - a * phi(k - j)
                Next
                phi = nphi : pacf(k) = a
            Next
            Return pacf
        End Function

        ''' <summary>Partial autocorrelations from autocorrelations (same length, element 0 is 1).</summary>
        Public Shared Function PartialAutocorrelationFunction(acf As Vector) As Vector
            Dim phi As Double() = Nothing
            Return Vector.Create(DurbinLevinson(acf.ToArray(), phi))
        End Function
    End Class

    ''' <summary>ARIMA(p, d, q) with a constant mean, fitted by conditional least squares on the d-times differenced series:
    ''' w(t) - mean = sum phi(i) (w(t-i) - mean) + e(t) + sum theta(j) e(t-j).
    ''' Parameters are Mean, phi1..phip, theta1..thetaq; standard errors from the numerical Hessian of the concentrated likelihood.</summary>
    Public Class ArimaModel
        Inherits UnivariateModel
        Private ReadOnly p, d, q As Integer
        Private ReadOnly levels As New List(Of Double())
        Private w, th, e As Double()
        Public ReadOnly Property ResidualSumOfSquares As Double

        Public Sub New(data As NumericalVariable, p As Integer, d As Integer, q As Integer)
            DependentVariable = data
            Me.p = p : Me.d = d : Me.q = q
            levels.Add(data.ToArray())
            For k = 1 To d : levels.Add(TimeSeriesFunctions.Difference(levels(k - 1))) : Next
            w = levels(d)
        End Sub

        ' One-step prediction of x(t) from earlier values x and innovations e.
        Private Function Predict(par As Double(), x As IList(Of Double), e As IList(Of Double), t As Integer) As Double
            Dim f = par(0)
            For i = 1 To Math.Min(p, t)
                f += par(i) * (x(t - i) - par(0))
            Next
            For j = 1 To Math.Min(q, t)
                f += par(p + j) * e(t - j)
            Next
            Return f
        End Function
        Private Function Resid(par As Double()) As Double()
            Dim n = w.Length, r(n - 1) As Double
            For t = 0 To n - 1 : r(t) = w(t) - Predict(par, w, r, t) : Next
            Return r
        End Function
        Private Function Css(par As Double()) As Double
            Return Resid(par).Skip(p).Sum(Function(v) v * v)
        End Function

        Public Overrides Sub Compute()
            Dim n = w.Length, m = n - p, k = 1 + p + q
            Dim init(k - 1) As Double, phi As Double() = Nothing
            init(0) = w.Average()
            If p > 0 Then
                TimeSeriesFunctions.DurbinLevinson(TimeSeriesFunctions.Acf(w, p), phi)
                For i = 1 To p : init(i) = phi(i) : Next
            End If
            Dim sd = Math.Sqrt(w.Sum(Function(v) (v - init(0)) ^ 2) / n)
            Dim obj = ObjectiveFunction.Value(Function(v As ML.Vector(Of Double)) Css(v.ToArray()))
            Dim x = ML.Vector(Of Double).Build.DenseOfArray(init)
            For pass = 1 To 3
                Dim step0 = ML.Vector(Of Double).Build.Dense(k, Function(i) If(i = 0, 0.1 * Math.Max(sd, 0.000001), 0.1))
                Try
                    x = New NelderMeadSimplex(0.000000000001, 20000).FindMinimum(obj, x, step0).MinimizingPoint
                Catch ex As MaximumIterationsException
                End Try
            Next
            th = x.ToArray()
            ' Covariance = inverse Hessian of -logL(par) = m/2 ln(CSS(par)/m).
            Dim nll = Function(a As Double()) m / 2.0 * Math.Log(Css(a) / m)
            Dim h = ML.Matrix(Of Double).Build.Dense(k, k)
            Dim hs = th.Select(Function(v) 0.0001 * Math.Max(Math.Abs(v), 1)).ToArray()
            Dim at = Function(di As Integer, si As Double, dj As Integer, sj As Double)
                         Dim a = CType(th.Clone(), Double())
                         a(di) += si * hs(di) : a(dj) += sj * hs(dj)
                         Return nll(a)
                     End Function
            For i = 0 To k - 1
                For j = 0 To k - 1
                    h(i, j) = (at(i, 1, j, 1) - at(i, 1, j, -1) - at(i, -1, j, 1) + at(i, -1, j, -1)) / (4 * hs(i) * hs(j))
                Next
            Next
            Dim cov = h.Inverse()
            Parameters.Clear()
            For i = 0 To k - 1
                Dim nm = If(i = 0, "Mean", If(i <= p, "phi" & i, "theta" & (i - p)))
                Parameters.Add(New Parameter(nm, th(i), Math.Sqrt(cov(i, i)), m - k))
            Next
            BestFitParameters = Vec(th)
            e = Resid(th)
            Residuals = Vec(e)
            Dim lv = levels(0)
            PredictedValues = Vec(e.Select(Function(v, t) lv(t + d) - v))
            _ResidualSumOfSquares = e.Sum(Function(v) v * v)
            LogLikelihood = -m / 2.0 * (Math.Log(2 * Math.PI) + Math.Log(Css(th) / m) + 1)
            ParameterCount = k + 1
        End Sub

        ''' <summary>Forecasts of the (undifferenced) series for the next count periods.</summary>
        Public Function Forecast(count As Integer) As Vector
            Dim n = w.Length, wf = w.ToList(), ef = e.ToList()
            For s = 0 To count - 1
                wf.Add(Predict(th, wf, ef, n + s)) : ef.Add(0)
            Next
            Dim fc = wf.Skip(n).ToArray()
            For k = d To 1 Step -1
                Dim last = levels(k - 1).Last()
                For s = 0 To count - 1
                    last += fc(s) : fc(s) = last
                Next
            Next
            Return Vec(fc)
        End Function

        Protected Overrides ReadOnly Property Observations As Integer
            Get
                Return w.Length - p
            End Get
        End Property
    End Class

End Namespace
