' Stand-in for the Extreme numerics library: model parameters, UnivariateModel, linear (with stepwise), logistic and generalized linear models.
Imports Extreme.Mathematics
Imports MathNet.Numerics.Distributions
Imports ML = MathNet.Numerics.LinearAlgebra

Namespace Extreme.Statistics

    ''' <summary>An estimated parameter with its standard error, test statistic (Value / StandardError) and two-sided p-value.</summary>
    Public Class Parameter
        Public Property Name As String
        Public Property Value As Double
        Public Property StandardError As Double
        Public Property Statistic As Double
        Public Property PValue As Double
        ''' <summary>df &lt;= 0: the p-value comes from the normal distribution, else from Student's t with df degrees of freedom.</summary>
        Public Sub New(name As String, value As Double, se As Double, df As Double)
            Me.Name = name : Me.Value = value : StandardError = se : Statistic = value / se
            Dim a = Math.Abs(Statistic)
            PValue = 2 * (1 - If(df > 0, StudentT.CDF(0, 1, df, a), Normal.CDF(0, 1, a)))
        End Sub
    End Class

    Public Class ParameterCollection
        Inherits KeyedCollection(Of String, Parameter)
        Protected Overrides Function GetKeyForItem(item As Parameter) As String
            Return item.Name
        End Function
    End Class

    ''' <summary>Result of a test: statistic and p-value.</summary>
    Public Class SimpleHypothesisTest
        Public Property Statistic As Double
        Public Property PValue As Double
        Public Sub New()
        End Sub
        Public Sub New(statistic As Double, pValue As Double)
            Me.Statistic = statistic : Me.PValue = pValue
        End Sub
    End Class

    ''' <summary>Base of the models: variables, parameters, fitted values, residuals and information criteria.</summary>
    Public MustInherit Class UnivariateModel
        Protected ReadOnly IndependentNames As String()
        Public Property NoIntercept As Boolean
        Public ReadOnly Property Parameters As New ParameterCollection
        Public Property DependentVariable As NumericalVariable
        Public ReadOnly Property DependentVariables As New VariableCollection
        Public ReadOnly Property IndependentVariables As New VariableCollection
        Public Property PredictedValues As Vector
        Public Property Residuals As Vector
        Public Property BestFitParameters As Vector
        Protected LogLikelihood As Double
        Protected ParameterCount As Integer

        Protected Sub New()
        End Sub
        Protected Sub New(data As VariableCollection, dependentVariable As String, independentVariables As String())
            Me.DependentVariable = data(dependentVariable)
            DependentVariables.Add(Me.DependentVariable)
            IndependentNames = independentVariables
            For Each s In independentVariables : Me.IndependentVariables.Add(data(s)) : Next
        End Sub

        Public MustOverride Sub Compute()

        Public Function GetLogLikelihood() As Double
            Return LogLikelihood
        End Function
        Public Function GetAkaikeInformationCriterion() As Double
            Return -2 * LogLikelihood + 2 * ParameterCount
        End Function
        Public Function GetBayesianInformationCriterion() As Double
            Return -2 * LogLikelihood + ParameterCount * Math.Log(Observations)
        End Function
        Protected Overridable ReadOnly Property Observations As Integer
            Get
                Return DependentVariable.Length
            End Get
        End Property

        ''' <summary>Design matrix: a column of ones unless NoIntercept, then the named variables.</summary>
        Protected Function Design(names As IEnumerable(Of String)) As ML.Matrix(Of Double)
            Dim cols As New List(Of Double())
            If Not NoIntercept Then cols.Add(Enumerable.Repeat(1.0, DependentVariable.Length).ToArray())
            For Each s In names : cols.Add(IndependentVariables(s).ToArray()) : Next
            If cols.Count = 0 Then Return ML.Matrix(Of Double).Build.Dense(DependentVariable.Length, 0)
            Return ML.Matrix(Of Double).Build.DenseOfColumnArrays(cols)
        End Function
        Protected Function ParameterNames(names As IEnumerable(Of String)) As String()
            Return If(NoIntercept, names, {"Constant"}.Concat(names)).ToArray()
        End Function
        Protected Shared Function Vec(a As IEnumerable(Of Double)) As Vector
            Return Vector.Create(a.ToArray())
        End Function
        ''' <summary>Parameters, best-fit values, fitted values and response residuals y - fitted.</summary>
        Protected Sub SetFit(names As String(), beta As IList(Of Double), se As Double(), df As Double, fitted As Double(), y As Double())
            Parameters.Clear()
            For i = 0 To names.Length - 1 : Parameters.Add(New Parameter(names(i), beta(i), se(i), df)) : Next
            BestFitParameters = Vec(beta) : PredictedValues = Vec(fitted)
            Residuals = Vec(y.Select(Function(v, i) v - fitted(i))) : ParameterCount = names.Length
        End Sub
    End Class

    Public Enum StepwiseRegressionMethod
        Forward = 0
        Backward = 1
    End Enum

    Public Class StepwiseOptions
        Public Property Method As StepwiseRegressionMethod
        Public Property ToEnterPValueThreshold As Double = 0.05
        Public Property ToRemovePValueThreshold As Double = 0.1
    End Class

    ''' <summary>Ordinary least squares by QR, with t-tests, R², F, log-likelihood, Durbin-Watson and optional stepwise selection.</summary>
    Public Class LinearRegressionModel
        Inherits UnivariateModel
        Public Property StepwiseOptions As StepwiseOptions
        Public ReadOnly Property RSquared As Double
        Public ReadOnly Property AdjustedRSquared As Double
        Public ReadOnly Property StandardError As Double
        Public ReadOnly Property ResidualSumOfSquares As Double
        Public ReadOnly Property FStatistic As Double

        Public Sub New(data As VariableCollection, dependentVariable As String, independentVariables As String())
            MyBase.New(data, dependentVariable, independentVariables)
        End Sub

        Private Class Fit
            Public Beta, SE, Fitted As Double(), Rss As Double, Df As Integer
            Public P As New Dictionary(Of String, Double)
        End Class

        Private Function Ols(names As String()) As Fit
            Dim x = Design(names), y = ML.Vector(Of Double).Build.DenseOfArray(DependentVariable.ToArray())
            Dim n = x.RowCount, p = x.ColumnCount, f As New Fit With {.Df = n - p}
            Dim b = ML.Vector(Of Double).Build.Dense(p), fitted = ML.Vector(Of Double).Build.Dense(n)
            Dim xtxInv = ML.Matrix(Of Double).Build.Dense(p, p)
            If p > 0 Then
                Dim qr = x.QR(ML.Factorization.QRMethod.Thin)
                b = qr.Solve(y) : fitted = x * b
                Dim rInv = qr.R.Inverse() : xtxInv = rInv * rInv.Transpose()
            End If
            f.Beta = b.ToArray() : f.Fitted = fitted.ToArray()
            f.Rss = (y - fitted).DotProduct(y - fitted)
            Dim s2 = f.Rss / f.Df
            f.SE = Enumerable.Range(0, p).Select(Function(i) Math.Sqrt(s2 * xtxInv(i, i))).ToArray()
            Dim pn = ParameterNames(names)
            For i = 0 To p - 1
                f.P(pn(i)) = New Parameter(pn(i), f.Beta(i), f.SE(i), f.Df).PValue
            Next
            Return f
        End Function

        ' Stepwise selection by p-values: forward (enter, then remove) or backward (remove, then enter).
        Private Function Stepwise() As String()
            Dim o = StepwiseOptions, sel As New HashSet(Of String)
            If o.Method = StepwiseRegressionMethod.Backward Then sel.UnionWith(IndependentNames)
            Dim ordered = Function() IndependentNames.Where(Function(s) sel.Contains(s)).ToArray()
            For iter = 1 To 100
                Dim changed = False
                For Each stepKind In If(o.Method = StepwiseRegressionMethod.Forward, {0, 1}, {1, 0})
                    If stepKind = 0 Then
                        Dim best As String = Nothing, bestP = Double.MaxValue
                        For Each c In IndependentNames.Where(Function(s) Not sel.Contains(s))
                            sel.Add(c)
                            Dim pc = Ols(ordered()).P(c)
                            sel.Remove(c)
                            If pc < bestP Then best = c : bestP = pc
                        Next
                        If best IsNot Nothing AndAlso bestP < o.ToEnterPValueThreshold Then sel.Add(best) : changed = True
                    ElseIf sel.Count > 0 Then
                        Dim f = Ols(ordered())
                        Dim worst = sel.OrderByDescending(Function(s) f.P(s)).First()
                        If f.P(worst) > o.ToRemovePValueThreshold Then sel.Remove(worst) : changed = True
                    End If
                Next
                If Not changed Then Exit For
            Next
            Return ordered()
        End Function

        Public Overrides Sub Compute()
            Dim names = If(StepwiseOptions Is Nothing, IndependentNames, Stepwise())
            Dim f = Ols(names), pn = ParameterNames(names), y = DependentVariable.ToArray(), n = y.Length
            SetFit(pn, f.Beta, f.SE, f.Df, f.Fitted, y)
            Dim ic = If(NoIntercept, 0, 1), m = y.Average()
            Dim tss = y.Sum(Function(v) If(NoIntercept, v * v, (v - m) * (v - m)))
            _ResidualSumOfSquares = f.Rss
            _RSquared = 1 - f.Rss / tss
            _AdjustedRSquared = 1 - (1 - _RSquared) * (n - ic) / f.Df
            _StandardError = Math.Sqrt(f.Rss / f.Df)
            _FStatistic = ((tss - f.Rss) / (pn.Length - ic)) / (f.Rss / f.Df)
            LogLikelihood = -n / 2.0 * (Math.Log(2 * Math.PI) + Math.Log(f.Rss / n) + 1)
        End Sub

        Public Function GetDurbinWatsonStatistic() As Double
            Dim e = Residuals.ToArray(), s = 0.0
            For t = 1 To e.Length - 1
                s += (e(t) - e(t - 1)) ^ 2
            Next
            Return s / ResidualSumOfSquares
        End Function
    End Class

    Friend Enum FamilyKind
        Normal = 0
        Binomial = 1
        Poisson = 2
        Gamma = 3
        InverseGaussian = 4
        NegativeBinomial = 5
    End Enum

    ''' <summary>The distribution of a generalized linear model; NegativeBinomial(k) carries its fixed k (NB2: variance m + k m^2).</summary>
    Public Class ModelFamily
        Friend ReadOnly Kind As FamilyKind, K As Double
        Private Sub New(kind As FamilyKind, k As Double)
            Me.Kind = kind : Me.K = k
        End Sub
        Public Shared ReadOnly Normal As New ModelFamily(FamilyKind.Normal, 0)
        Public Shared ReadOnly Binomial As New ModelFamily(FamilyKind.Binomial, 0)
        Public Shared ReadOnly Poisson As New ModelFamily(FamilyKind.Poisson, 0)
        Public Shared ReadOnly Gamma As New ModelFamily(FamilyKind.Gamma, 0)
        Public Shared ReadOnly InverseGaussian As New ModelFamily(FamilyKind.InverseGaussian, 0)
        Public Shared Function NegativeBinomial(k As Double) As ModelFamily
            Return New ModelFamily(FamilyKind.NegativeBinomial, k)
        End Function
    End Class

    Public Enum LinkFunction
        Identity = 0
        Logit = 1
        Probit = 2
        ComplementaryLogLog = 3
        Log = 4
        Reciprocal = 5
        ReciprocalSquared = 6
    End Enum

    ''' <summary>Generalized linear model fitted by iteratively reweighted least squares (Fisher scoring).
    ''' Residuals are response residuals y - mu; PredictedValues are the fitted means.</summary>
    Public Class GeneralizedLinearModel
        Inherits UnivariateModel
        Public Property ModelFamily As ModelFamily = ModelFamily.Normal
        Public Property LinkFunction As LinkFunction

        Public Sub New(data As VariableCollection, dependentVariable As String, independentVariables As String())
            MyBase.New(data, dependentVariable, independentVariables)
        End Sub

        Private Function Mu(eta As Double) As Double
            Select Case LinkFunction
                Case LinkFunction.Logit : Return 1 / (1 + Math.Exp(-eta))
                Case LinkFunction.Probit : Return Normal.CDF(0, 1, eta)
                Case LinkFunction.ComplementaryLogLog : Return 1 - Math.Exp(-Math.Exp(eta))
                Case LinkFunction.Log : Return Math.Exp(eta)
                Case LinkFunction.Reciprocal : Return 1 / eta
                Case LinkFunction.ReciprocalSquared : Return 1 / Math.Sqrt(eta)
                Case Else : Return eta
            End Select
        End Function
        Private Function DMu(eta As Double) As Double
            Select Case LinkFunction
                Case LinkFunction.Logit : Dim m = Mu(eta) : Return m * (1 - m)
                Case LinkFunction.Probit : Return Normal.PDF(0, 1, eta)
                Case LinkFunction.ComplementaryLogLog : Return Math.Exp(eta - Math.Exp(eta))
                Case LinkFunction.Log : Return Math.Exp(eta)
                Case LinkFunction.Reciprocal : Return -1 / (eta * eta)
                Case LinkFunction.ReciprocalSquared : Return -0.5 * eta ^ -1.5
                Case Else : Return 1
            End Select
        End Function
        Private Function LinkOf(m As Double) As Double
            Select Case LinkFunction
                Case LinkFunction.Logit : Return Math.Log(m / (1 - m))
                Case LinkFunction.Probit : Return Normal.InvCDF(0, 1, m)
                Case LinkFunction.ComplementaryLogLog : Return Math.Log(-Math.Log(1 - m))
                Case LinkFunction.Log : Return Math.Log(m)
                Case LinkFunction.Reciprocal : Return 1 / m
                Case LinkFunction.ReciprocalSquared : Return 1 / (m * m)
                Case Else : Return m
            End Select
        End Function
        Private Function Variance(m As Double) As Double
            Select Case ModelFamily.Kind
                Case FamilyKind.Binomial : Return m * (1 - m)
                Case FamilyKind.Poisson : Return m
                Case FamilyKind.NegativeBinomial : Return m + ModelFamily.K * m * m
                Case FamilyKind.Gamma : Return m * m
                Case FamilyKind.InverseGaussian : Return m * m * m
                Case Else : Return 1
            End Select
        End Function
        Private Function Clamp(m As Double) As Double
            Return If(ModelFamily.Kind = FamilyKind.Binomial, Math.Min(Math.Max(m, 0.0000000001), 1 - 0.0000000001), m)
        End Function

        Public Overrides Sub Compute()
            Dim x = Design(IndependentNames), y = DependentVariable.ToArray(), n = y.Length, p = x.ColumnCount
            Dim ym = y.Average()
            Dim mu0 = y.Select(Function(v)
                                   Select Case ModelFamily.Kind
                                       Case FamilyKind.Binomial : Return (v + 0.5) / 2
                                       Case FamilyKind.Poisson, FamilyKind.NegativeBinomial : Return v + 0.1
                                       Case FamilyKind.Normal : Return v
                                       Case Else : Return If(v > 0, v, ym)
                                   End Select
                               End Function).ToArray()
            Dim eta = mu0.Select(Function(v) LinkOf(v)).ToArray(), m = mu0
            Dim beta = ML.Vector(Of Double).Build.Dense(p), w(n - 1) As Double
            For iter = 1 To 100
                Dim xw = x.Clone(), z = ML.Vector(Of Double).Build.Dense(n)
                For i = 0 To n - 1
                    Dim d = DMu(eta(i))
                    w(i) = d * d / Variance(m(i))
                    Dim sw = Math.Sqrt(w(i))
                    z(i) = sw * (eta(i) + (y(i) - m(i)) / d)
                    xw.SetRow(i, x.Row(i) * sw)
                Next
                Dim nb = If(p > 0, xw.QR(ML.Factorization.QRMethod.Thin).Solve(z), beta)
                Dim ev = x * nb
                eta = ev.ToArray() : m = eta.Select(Function(e) Clamp(Mu(e))).ToArray()
                Dim delta = If(p > 0, (nb - beta).AbsoluteMaximum(), 0)
                beta = nb
                If delta < 0.0000000001 * (1 + beta.AbsoluteMaximum()) Then Exit For
            Next
            For i = 0 To n - 1
                Dim d = DMu(eta(i)) : w(i) = d * d / Variance(m(i))
            Next
            Dim fixedDisp = ModelFamily.Kind = FamilyKind.Binomial OrElse ModelFamily.Kind = FamilyKind.Poisson OrElse ModelFamily.Kind = FamilyKind.NegativeBinomial
            Dim phi = If(fixedDisp, 1.0, Enumerable.Range(0, n).Sum(Function(i) (y(i) - m(i)) ^ 2 / Variance(m(i))) / (n - p))
            Dim xtwx = x.TransposeThisAndMultiply(ML.Matrix(Of Double).Build.DenseOfDiagonalArray(w) * x)
            Dim cov = If(p > 0, xtwx.Inverse() * phi, xtwx)
            SetFit(ParameterNames(IndependentNames), beta, Enumerable.Range(0, p).Select(Function(i) Math.Sqrt(cov(i, i))).ToArray(), If(fixedDisp, 0, n - p), m, y)
            LogLikelihood = LogLik(y, m)
        End Sub

        Private Function LogLik(y As Double(), m As Double()) As Double
            Dim n = y.Length, s = 0.0
            Select Case ModelFamily.Kind
                Case FamilyKind.Binomial
                    For i = 0 To n - 1
                        If y(i) > 0 Then s += y(i) * Math.Log(m(i))
                        If y(i) < 1 Then s += (1 - y(i)) * Math.Log(1 - m(i))
                    Next
                Case FamilyKind.Poisson
                    For i = 0 To n - 1
                        s += If(y(i) > 0, y(i) * Math.Log(m(i)), 0) - m(i) - MathNet.Numerics.SpecialFunctions.GammaLn(y(i) + 1)
                    Next
                Case FamilyKind.Gamma
                    Dim dev = Enumerable.Range(0, n).Sum(Function(i) 2 * (-Math.Log(y(i) / m(i)) + (y(i) - m(i)) / m(i)))
                    Dim nu = n / dev
                    For i = 0 To n - 1
                        s += nu * Math.Log(nu * y(i) / m(i)) - nu * y(i) / m(i) - Math.Log(y(i)) - MathNet.Numerics.SpecialFunctions.GammaLn(nu)
                    Next
                Case FamilyKind.NegativeBinomial
                    For i = 0 To n - 1
                        s += MathNet.Numerics.SpecialFunctions.GammaLn(y(i) + 1 / ModelFamily.K) - MathNet.Numerics.SpecialFunctions.GammaLn(1 / ModelFamily.K) - MathNet.Numerics.SpecialFunctions.GammaLn(y(i) + 1) + y(i) * Math.Log(ModelFamily.K * m(i) / (1 + ModelFamily.K * m(i))) - Math.Log(1 + ModelFamily.K * m(i)) / ModelFamily.K
                    Next
                Case FamilyKind.InverseGaussian
                    Dim phi = Enumerable.Range(0, n).Sum(Function(i) (y(i) - m(i)) ^ 2 / (m(i) * m(i) * y(i))) / n
                    For i = 0 To n - 1
                        s += -0.5 * (Math.Log(2 * Math.PI * phi * y(i) ^ 3) + (y(i) - m(i)) ^ 2 / (phi * m(i) * m(i) * y(i)))
                    Next
                Case Else
                    Dim rss = Enumerable.Range(0, n).Sum(Function(i) (y(i) - m(i)) ^ 2)
                    s = -n / 2.0 * (Math.Log(2 * Math.PI * rss / n) + 1)
            End Select
            Return s
        End Function
    End Class

    ''' <summary>Binary logistic regression (binomial family, logit link) with McFadden R² and the likelihood-ratio test against the constant-only model.</summary>
    Public Class LogisticRegressionModel
        Inherits GeneralizedLinearModel
        Private ReadOnly data As VariableCollection, depName As String

        Public Sub New(data As VariableCollection, dependentVariable As String, independentVariables As String())
            MyBase.New(data, dependentVariable, independentVariables)
            Me.data = data : depName = dependentVariable
            ModelFamily = ModelFamily.Binomial : LinkFunction = LinkFunction.Logit
        End Sub

        Private Function NullLogLikelihood() As Double
            Dim m As New LogisticRegressionModel(data, depName, New String() {})
            m.Compute()
            Return m.GetLogLikelihood()
        End Function
        Public Function GetMcFaddenPseudoRSquared() As Double
            Return 1 - GetLogLikelihood() / NullLogLikelihood()
        End Function
        Public Function GetLikelihoodRatioTest() As SimpleHypothesisTest
            Dim stat = 2 * (GetLogLikelihood() - NullLogLikelihood()), df = IndependentNames.Length
            Return New SimpleHypothesisTest(stat, 1 - ChiSquared.CDF(df, stat))
        End Function
    End Class

End Namespace
