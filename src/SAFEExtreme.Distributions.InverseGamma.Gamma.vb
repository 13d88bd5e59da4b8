' Fits probability distributions to a data vector by maximum likelihood. Each distribution has a
' log-likelihood function and, for most, a fit function. The log-likelihood sums the logs of
' per-point densities or probabilities. It returns Single.MinValue when a density is zero or
' evaluation throws, and it lowers the score when a parameter is negative. Each fit function seeds
' a start from sample statistics and maximizes the log-likelihood with an Extreme Optimization
' optimizer, trying a second optimizer if the first does not converge. Two-parameter fits use
' BFGS, with the JACOBIAN helpers supplying numerical gradients, and then Nelder-Mead;
' one-parameter fits use Brent. Because the fit functions have no declared return type, they
' return either the estimate or a status string.
Imports Extreme.Mathematics
Imports Extreme.Numerics
Imports Extreme.Statistics
Imports Extreme.Mathematics.SpecialFunctions
Imports Extreme.Statistics.Distributions.GammaFunctions
Imports Extreme.Statistics.EstimationMethods
Imports Extreme.DataAnalysis
Imports Extreme.Statistics.Tests
Imports System.Math
Imports System.Runtime.CompilerServices
Imports Newtonsoft.Json.Linq
Imports System.Xml.XPath
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.Curves

Partial Module SAFEExtreme

#Region "Gaussian Distribution"

#Region "Inverse Gamma Distribution"


    ''' <summary>
    ''' Supplies the gradient that BFGS in xFIT_InverseGamma asks for. It takes a numerical gradient
    ''' of xLOGLIK_InverseGamma with the data held fixed, so each call costs several extra
    ''' log-likelihood evaluations near the parameter point.
    ''' </summary>
    Function xLOGLIKJACOBIAN_InverseGamma(ByVal data As Vector, ByVal parameters As Vector) As Vector

        ' The closure captures data so the gradient routine sees a function of the parameter
        ' vector alone.
        Dim GF As Func(Of Vector, Double) = Function(x) xLOGLIK_InverseGamma(data, x)
        Dim GradientF = FunctionMath.GetNumericalGradient(GF)

        ' The returned gradient function takes the point and an output vector; Nothing is passed
        ' for the output, and J is the vector it returns.
        Dim J As Vector = GradientF(parameters, Nothing)

        Return J

    End Function

    ''' <summary>
    ''' Fits the Inverse Gamma distribution by maximizing the log-likelihood.
    ''' </summary>
    ''' <param name="data">The data to which the distribution is to be fitted.</param>
    ''' <returns>Upon successful completion result contains the two fitted parameters. If the return value is a string then it contains some
    ''' description of the error.
    ''' </returns>
    Function xFIT_InverseGamma(ByVal data As Vector)

        Dim results0 As Vector, results1 As Vector
        Dim errormessage As String
        Dim Optimizer As Optimization.QuasiNewtonOptimizer
        Dim Optimizer2 As Optimization.NelderMeadOptimizer

        ' The starting point comes from the sample mean and the value returned by sMode, not from
        ' a search.
        Dim Ave As Double = data.Average()
        Dim Mode As Double = XLLModule1.XLLContainer.sMode(data.ToArray)

        ' Solving mean = β/(α−1) and mode = β/(α+1) for the shape gives α =
        ' (mean+mode)/(mean−mode), which is what d computes. For example, mean 3 and mode 1 give d
        ' = (−3−1)/(1−3) = 2. If mode equals mean, the denominator is zero and d is infinite or
        ' NaN under Double arithmetic.
        Dim d As Double = (-Ave - Mode) / (Mode - Ave)
        ' This is mode·(α+1), the scale β implied by the mode. With mode 1 and d = 2 it gives x =
        ' 1·2 + 1 = 3, and β/(α−1) = 3 recovers the mean.
        Dim x As Double = Mode * (-Ave - Mode) / (Mode - Ave) + Mode

        Dim initial As Vector = Vector.Create(d, x)

        '------------------------- Algorithm 1 - BFGS

        Optimizer = New QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        Optimizer.ObjectiveFunction = Function(p) xLOGLIK_InverseGamma(CType(data, Vector), p)
        ' The J argument the optimizer offers is ignored; a freshly computed gradient vector is
        ' returned instead.
        Optimizer.FastGradientFunction = Function(par, J) xLOGLIKJACOBIAN_InverseGamma(CType(data, Vector), par)

        Optimizer.InitialGuess = initial
        ' The log-likelihood is maximized directly, so no sign flip is needed in the objective.
        Optimizer.ExtremumType = ExtremumType.Maximum

        results0 = Optimizer.FindExtremum()

        ' A BFGS result is accepted only if it converged and moved away from the start. A
        ' converged result equal to the initial guess falls through to Nelder-Mead. Plain And
        ' evaluates both sides.
        If Optimizer.Status = IterativeAlgorithmStatus.Converged And results0 <> initial Then
            Return results0
        End If

        '------------------------- Algorithm 3 - Nelder-Mead Simplex

        Optimizer2 = New NelderMeadOptimizer()

        ' Nelder-Mead uses objective values only, so it can still progress where the numerical
        ' gradient misleads BFGS. It restarts from the same initial guess, not from the BFGS
        ' result.
        Optimizer2.ObjectiveFunction = Function(p) xLOGLIK_InverseGamma(CType(data, Vector), p)
        Optimizer2.InitialGuess = initial
        Optimizer2.ExtremumType = ExtremumType.Maximum

        results1 = Optimizer2.FindExtremum()

        If Optimizer2.Status = Optimization.IterativeAlgorithmStatus.Converged Then
            Return results1
        End If

        'Monta o texto da mensagem de retorno caso não haja convergência entre os métodos

        errormessage = "BFGS solver: " & Optimizer.Status.ToString & "NelderMead solver: " & Optimizer2.Status.ToString

        ' With no declared return type, the function returns Object: a Vector on success and this
        ' String otherwise. Callers must test the type before using the result.
        Return errormessage

    End Function

#End Region

#Region "Inverse Gaussian Distribution"



    ''' <summary>
    ''' Evaluates the log-likelihood of Inverse Gaussian distribution given data (Vector) and parameters (Vector)
    ''' </summary>
    ''' <param name="data">Vector of observed values</param>
    ''' <param name="parameters">Vector of 2 values: the parameters to be evaluated in the following order {lambda, mu}</param>
    ''' <returns>Log-likelihood as double value</returns>
    Function xLOGLIK_InverseGaussian(ByVal data As Vector, ByVal parameters As Vector)

        Dim i, n As Integer
        Dim s As Double
        Dim pdf_i As Double
        Dim ni As Double = 1

        ' A negative parameter is mirrored to its absolute value and ni becomes 1.1, which lowers
        ' the sum by a tenth of its size. A log-likelihood of -100 at +θ is then reported as -110
        ' at -θ, which steers the solvers back to positive values without an explicit constraint.
        If parameters(0) < 0 Then

            ' Vector is a reference type passed ByVal, so this writes the positive value into the
            ' same vector object the caller passed.
            parameters(0) = (-1) * parameters(0)
            ni = 1.1

        End If


        ' When both parameters are negative, ni is still 1.1, so the penalty does not compound.
        If parameters(1) < 0 Then

            parameters(1) = (-1) * parameters(1)
            ni = 1.1

        End If


        s = 0

        ' n is the last index. For empty data, n is −1, the loop body never runs, and the result
        ' is 0.
        n = data.Length - 1

        Try

            For i = 0 To n
                ' parameters(0) and parameters(1) are forwarded to sPDF_InverseGaussian in that
                ' order, matching the order of the vector xFIT_InverseGaussian builds.
                pdf_i = XLLModule1.XLLContainer.sPDF_InverseGaussian(data(i), parameters(0), parameters(1))

                ' Log(0) would be −infinity. Returning Single.MinValue, about −3.4e38 as a Double,
                ' gives the optimizers a finite but very poor score instead.
                If pdf_i = 0 Then
                    Return Single.MinValue
                End If

                s += Log(pdf_i)

            Next

        Catch
            ' Any exception raised while evaluating densities is turned into the same finite low
            ' score, so an optimizer probing a bad region keeps running.
            Return Single.MinValue

        End Try

        ' Math.Abs makes the penalty lower the score even when the sum is positive: a sum of 2 at
        ' a mirrored point becomes 2 − 0.2 = 1.8.
        If ni <> 1 Then s -= Math.Abs(s) * (ni - 1)
        Return s

    End Function

    ''' <summary>
    ''' Numerical gradient of xLOGLIK_InverseGaussian over both parameters, used as the BFGS
    ''' gradient in xFIT_InverseGaussian.
    ''' </summary>
    Function xLOGLIKJACOBIAN_InverseGaussian(ByVal data As Vector, ByVal parameters As Vector) As Vector

        Dim GF As Func(Of Vector, Double) = Function(x) xLOGLIK_InverseGaussian(data, x)
        Dim GradientF = FunctionMath.GetNumericalGradient(GF)

        Dim J As Vector = GradientF(parameters, Nothing)

        Return J

    End Function


    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Fits the Inverse Gaussian distribution by maximizing the log-likelihood.
    ''' </summary>
    ''' <param name="data">The data to which the distribution is to be fitted.</param>
    ''' <returns>Upon successful completion result contains the two fitted parameters. If the return value is a string then it contains some
    ''' description of the error.
    ''' </returns>
    Function xFIT_InverseGaussian(ByVal data As Vector)

        Dim mu As Double
        Dim lambda As Double
        Dim results0 As Vector, results1 As Vector
        Dim errormessage As String
        Dim Optimizer As Optimization.QuasiNewtonOptimizer
        Dim Optimizer2 As Optimization.NelderMeadOptimizer

        Dim Ave As Double = data.Average
        ' PopulationVariance divides by n, not n−1.
        Dim Var As Double = data.PopulationVariance


        mu = Ave
        ' The variance of this distribution is mean³/λ, so λ = mean³/variance; mean 2 and variance
        ' 4 give λ = 8/4 = 2. Zero variance makes λ infinite, or NaN when the mean is also 0.
        lambda = (Ave ^ 3) / Var

        ' The start vector holds mean first and λ second; both optimizers use this order.
        Dim initial As Vector = Vector.Create(mu, lambda)


        '------------------------- Algorithm 1 - BFGS

        Optimizer = New QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        Optimizer.ObjectiveFunction = Function(p) xLOGLIK_InverseGaussian(CType(data, Vector), p)
        Optimizer.FastGradientFunction = Function(par, J) xLOGLIKJACOBIAN_InverseGaussian(CType(data, Vector), par)

        Optimizer.InitialGuess = initial
        Optimizer.ExtremumType = ExtremumType.Maximum

        results0 = Optimizer.FindExtremum()

        ' As in the inverse gamma fit, a converged BFGS answer identical to the start is not
        ' accepted, and control passes to Nelder-Mead.
        If Optimizer.Status = IterativeAlgorithmStatus.Converged And results0 <> initial Then
            Return results0
        End If

        '------------------------- Algorithm 3 - Nelder-Mead Simplex

        Optimizer2 = New NelderMeadOptimizer()

        Optimizer2.ObjectiveFunction = Function(p) xLOGLIK_InverseGaussian(CType(data, Vector), p)
        Optimizer2.InitialGuess = initial
        Optimizer2.ExtremumType = ExtremumType.Maximum

        results1 = Optimizer2.FindExtremum()

        If Optimizer2.Status = Optimization.IterativeAlgorithmStatus.Converged Then
            Return results1
        End If

        'Monta o texto da mensagem de retorno caso não haja convergência entre os métodos

        errormessage = "BFGS solver: " & Optimizer.Status.ToString & "NelderMead solver: " & Optimizer2.Status.ToString

        Return errormessage

    End Function

#End Region

#End Region

#Region "Discrete Distributions"

#Region "Rayleigh Distribution"

    ''' <summary>
    ''' One-parameter log-likelihood built on the library's RayleighDistribution. It uses the same
    ''' sign mirroring and the same 10% penalty as the two-parameter versions.
    ''' </summary>
    Function xLOGLIK_Rayleigh(ByVal data As Vector, ByVal parameters As Double) As Double

        Dim i, n As Integer
        Dim s As Double

        Dim Dens As Double
        Dim ni As Double = 1

        If parameters < 0 Then
            parameters = (-1) * parameters
            ni = 1.1
        End If

        Dim mydist As Statistics.Distributions.RayleighDistribution

        Try
            ' Construction sits in the Try so that a parameter the constructor rejects yields the
            ' low score instead of an exception inside the optimizer.
            mydist = New Statistics.Distributions.RayleighDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        s = 0
        n = data.Length - 1

        For i = 0 To n
            Dens = mydist.ProbabilityDensityFunction(data(i))

            ' A zero density at any single point ends the sum immediately with the sentinel score.
            If Dens = 0 Then

                Return Single.MinValue

            End If

            s += Log(Dens)

        Next

        If ni <> 1 Then s -= Math.Abs(s) * (ni - 1)
        Return s

    End Function

    ''' <summary>
    ''' Brent search over the single scale parameter. It returns a Double on success or a String
    ''' describing both attempts.
    ''' </summary>
    Function xFIT_Rayleigh(ByVal data As Vector)

        Dim resultm1 As Double, resultts As Double
        Dim errormessage As String

        Dim Optimizer As Optimization.BrentOptimizer

        ' The upper starting point scales with the data; a mean of 3 gives starting points 2 and
        ' 15.
        Dim mult = data.Average * 5

        Optimizer = New Optimization.BrentOptimizer

        Optimizer.ObjectiveFunction = Function(p) xLOGLIK_Rayleigh(CType(data, Vector), p)
        Optimizer.ExtremumType = ExtremumType.Maximum
        ' FindBracket searches outward from these two points for a triple that brackets a maximum.
        ' FindExtremum then refines inside that bracket.
        Optimizer.FindBracket(2.0, mult)

        resultm1 = Optimizer.FindExtremum()

        If Optimizer.Status = IterativeAlgorithmStatus.Converged Then
            Return resultm1
        End If

        Dim Optimizer2 As Optimization.BrentOptimizer
        Optimizer2 = New Optimization.BrentOptimizer

        Optimizer2.ObjectiveFunction = Function(p) xLOGLIK_Rayleigh(CType(data, Vector), p)
        ' The retry uses an explicit absolute tolerance of 0.001 and starts near zero, for data
        ' whose optimum lies below the first bracket.
        Optimizer2.SolutionTest.AbsoluteTolerance = 0.001
        Optimizer2.ExtremumType = ExtremumType.Maximum
        ' A trial at exactly 0 reaches the constructor unchanged, because only negative values are
        ' mirrored. If the constructor throws there, the Try returns the sentinel score.
        Optimizer2.FindBracket(0.0, 1)

        resultts = Optimizer2.FindExtremum()

        If Optimizer2.Status = Optimization.IterativeAlgorithmStatus.Converged Then
            Return resultts
        End If

        'Monta o texto da mensagem de retorno caso não haja convergência entre os métodos

        errormessage = "Tentativa 1: " & Optimizer.Status.ToString & "Tentativa 1: " & Optimizer2.Status.ToString

        ' The message joins the status of both Brent attempts.
        Return errormessage

    End Function


#End Region

#Region "Wald Distribution"

    ''' <summary>
    ''' Log-likelihood built on the library's InverseGaussianDistribution constructed from a single
    ''' value, so only one parameter is searched.
    ''' </summary>
    Function xLOGLIK_Wald(ByVal data As Vector, ByVal parameters As Double) As Double

        Dim i, n As Integer
        Dim s As Double

        Dim Dens As Double
        Dim ni As Double = 1

        If parameters < 0 Then

            parameters = (-1) * parameters
            ni = 1.1

        End If

        Dim mydist As Statistics.Distributions.InverseGaussianDistribution

        Try
            ' Only the single searched value is passed; the shown code fixes no other parameter.
            mydist = New Statistics.Distributions.InverseGaussianDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        s = 0
        n = data.Length - 1
        For i = 0 To n


            Dens = mydist.ProbabilityDensityFunction(data(i))

            If Dens = 0 Then

                Return Single.MinValue

            End If

            s += Log(Dens)

        Next

        If ni <> 1 Then s -= Math.Abs(s) * (ni - 1)
        Return s


    End Function

    Function xFIT_Wald(ByVal data As Vector)

        Dim resultm1 As Double, resultts As Double
        Dim errormessage As String

        Dim Optimizer As Optimization.BrentOptimizer
        Optimizer = New Optimization.BrentOptimizer

        Optimizer.ObjectiveFunction = Function(p) xLOGLIK_Wald(CType(data, Vector), p)
        Optimizer.ExtremumType = ExtremumType.Maximum
        ' Unlike the Rayleigh fit, the first bracket starts from the fixed points 2 and 100,
        ' whatever the scale of the data.
        Optimizer.FindBracket(2.0, 100)

        resultm1 = Optimizer.FindExtremum()

        If Optimizer.Status = IterativeAlgorithmStatus.Converged Then
            Return resultm1
        End If

        Dim Optimizer2 As Optimization.BrentOptimizer
        Optimizer2 = New Optimization.BrentOptimizer

        Optimizer2.ObjectiveFunction = Function(p) xLOGLIK_Wald(CType(data, Vector), p)
        Optimizer2.SolutionTest.AbsoluteTolerance = 0.001
        Optimizer2.ExtremumType = ExtremumType.Maximum
        ' The second attempt searches from 0 and 1 with a 0.001 absolute tolerance.
        Optimizer2.FindBracket(0.0, 1)

        resultts = Optimizer2.FindExtremum()

        If Optimizer2.Status = Optimization.IterativeAlgorithmStatus.Converged Then
            Return resultts
        End If

        'Monta o texto da mensagem de retorno caso não haja convergência entre os métodos

        errormessage = "Tentativa 1: " & Optimizer.Status.ToString & "Tentativa 1: " & Optimizer2.Status.ToString

        Return errormessage

    End Function

#End Region

#Region "Maxwell Distribution"

    ''' <summary>
    ''' Log-likelihood built on the library's MaxwellDistribution, with the same mirroring,
    ''' zero-density and exception handling as the Rayleigh version.
    ''' </summary>
    Function xLOGLIK_Maxwell(ByVal data As Vector, ByVal parameters As Double) As Double

        Dim i, n As Integer
        Dim s As Double

        Dim Dens As Double
        Dim ni As Double = 1

        If parameters < 0 Then


            parameters = (-1) * parameters
            ni = 1.1

        End If


        Dim mydist As Statistics.Distributions.MaxwellDistribution

        Try
            mydist = New Statistics.Distributions.MaxwellDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        s = 0
        n = data.Length - 1
        For i = 0 To n


            Dens = mydist.ProbabilityDensityFunction(data(i))

            If Dens = 0 Then
                Return Single.MinValue

            End If

            s += Log(Dens)

        Next

        If ni <> 1 Then s -= Math.Abs(s) * (ni - 1)
        Return s


    End Function

    Function xFIT_Maxwell(ByVal data As Vector)

        Dim resultm1 As Double, resultts As Double
        Dim errormessage As String

        Dim Optimizer As Optimization.BrentOptimizer
        Optimizer = New Optimization.BrentOptimizer

        Optimizer.ObjectiveFunction = Function(p) xLOGLIK_Maxwell(CType(data, Vector), p)
        Optimizer.ExtremumType = ExtremumType.Maximum
        ' The fixed starting points 2 and 100 assume the optimum lies at moderate scale; the
        ' second attempt covers small values.
        Optimizer.FindBracket(2.0, 100)

        resultm1 = Optimizer.FindExtremum()

        If Optimizer.Status = IterativeAlgorithmStatus.Converged Then
            Return resultm1
        End If

        Dim Optimizer2 As Optimization.BrentOptimizer
        Optimizer2 = New Optimization.BrentOptimizer

        Optimizer2.ObjectiveFunction = Function(p) xLOGLIK_Maxwell(CType(data, Vector), p)
        Optimizer2.SolutionTest.AbsoluteTolerance = 0.001
        Optimizer2.ExtremumType = ExtremumType.Maximum
        Optimizer2.FindBracket(0.0, 1)

        resultts = Optimizer2.FindExtremum()

        If Optimizer2.Status = Optimization.IterativeAlgorithmStatus.Converged Then
            Return resultts
        End If

        'Monta o texto da mensagem de retorno caso não haja convergência entre os métodos

        errormessage = "Tentativa 1: " & Optimizer.Status.ToString & "Tentativa 1: " & Optimizer2.Status.ToString

        Return errormessage

    End Function

#End Region

#Region "Poisson Distribution"


    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Evaluates the log-likelyhood for the Poisson distribution.
    ''' </summary>
    Function xLOGLIK_Poisson(ByVal data As Vector, ByVal parameters As Double) As Double

        ' Unlike the continuous versions, the penalty here multiplies each log term by ni. Since
        ' logs of probabilities are at most 0, a sum of −50 becomes −55 at a mirrored point.
        Dim i, n As Integer
        Dim s As Double

        Dim Dens As Double
        Dim ni As Double = 1

        If parameters < 0 Then


            parameters = (-1) * parameters
            ni = 1.1

        End If


        Dim mydist As Statistics.Distributions.PoissonDistribution

        Try
            ' If the constructor rejects the parameter, the function returns the sentinel score
            ' before any data is read.
            mydist = New Statistics.Distributions.PoissonDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        s = 0
        n = data.Length - 1
        For i = 0 To n


            ' CInt rounds to the nearest integer, with ties going to the even value: 2.5 becomes 2
            ' and 3.5 becomes 4. Non-integer data is therefore scored as nearby counts.
            Dens = XLLModule1.XLLContainer.sPDF_Poisson(CInt(data(i)), parameters)

            If Dens = 0 Then

                Return Single.MinValue

            End If

            s += Log(Dens) * ni

        Next

        Return s

    End Function

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Fits the Poisson distribution.
    ''' </summary>
    ''' <param name="data">The data.</param>
    ''' <returns>Upon successful completion result contains a single parameter (mean). If the return value is a string then it contains some
    ''' description of the error.
    ''' </returns>
    Function xFIT_Poisson(ByVal data As Vector)


        Dim resultm1 As Double
        Dim errormessage As String

        ' The sample mean is the maximum-likelihood Poisson mean, so the search only has to
        ' confirm it to within 0.001.
        Dim Mean As Double = data.Average

        Dim Optimizer As Optimization.BrentOptimizer

        Optimizer = New Optimization.BrentOptimizer

        Optimizer.ObjectiveFunction = Function(p) xLOGLIK_Poisson(CType(data, Vector), p)
        Optimizer.SolutionTest.AbsoluteTolerance = 0.001
        Optimizer.ExtremumType = ExtremumType.Maximum
        ' A mean of 4 gives starting points 3.6 and 4.4. A mean of 0 makes both points 0.
        Optimizer.FindBracket(Mean * 0.9, Mean * 1.1)

        resultm1 = Optimizer.FindExtremum()

        If Optimizer.Status = IterativeAlgorithmStatus.Converged Then
            Return resultm1
        End If


        'Monta o texto da mensagem de retorno caso não haja convergência entre os métodos

        errormessage = "Tentativa 1: " & Optimizer.Status.ToString


        ' There is only one Brent attempt, so the message carries a single status.
        Return errormessage


    End Function


#End Region

#Region "Geometric Distribution"


    'g(i; p) = p * (1 - p) ^ i
    '
    'p : 0 <= p <= 1
    ' i is in [0, +inf)


    Function xLOGLIK_Geometric(ByVal data As Vector, ByVal parameters As Double) As Double

        ' Uses the header formula g(i; p) = p(1−p)^i, so p is kept within [0, 1] before the
        ' distribution is built.
        Dim i, n As Integer
        Dim s As Double

        Dim Prob_i As Double
        Dim ni As Double = 1

        If parameters < 0 Then
            parameters = (-1) * parameters
            ni = 1.1
        End If

        ' Values above 1 are clamped to 1, and the penalty grows with the overshoot. For example,
        ' p = 1.5 gives ni = 1.65. For a negative input such as −2, the mirror gives 2, and then
        ' ni = 2.2 replaces the earlier 1.1.
        If parameters > 1 Then
            ni = 1.1 * parameters
            parameters = 1
        End If

        Dim mydist As Statistics.Distributions.GeometricDistribution

        Try
            mydist = New Statistics.Distributions.GeometricDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        s = 0
        n = data.Length - 1
        For i = 0 To n


            ' With p clamped to 1, the formula gives probability 0 to every i above 0. Any
            ' positive observation then produces the sentinel score.
            Prob_i = mydist.Probability(CInt(data(i)))

            If Prob_i = 0 Then

                Return Single.MinValue

            End If

            ' Each log term is scaled by ni, so a clamped or mirrored point scores lower than the
            ' boundary value itself.
            s += Log(Prob_i) * ni

        Next

        Return s


    End Function

    Function xFIT_Geometric(ByVal data As Vector)

        Dim resultm1 As Double
        Dim errormessage As String

        Dim Ave As Double = data.Average
        Dim p As Double
        ' Under the header formula, the mean is (1−p)/p, so p = 1/(mean+1). A mean of 3 gives p =
        ' 0.25 and starting points 0.2 and 0.3.
        p = 1 / (Ave + 1)

        Dim Optimizer As Optimization.BrentOptimizer

        Optimizer = New Optimization.BrentOptimizer

        Optimizer.ObjectiveFunction = Function(par) xLOGLIK_Geometric(CType(data, Vector), par)
        Optimizer.SolutionTest.AbsoluteTolerance = 0.001
        Optimizer.ExtremumType = ExtremumType.Maximum
        Optimizer.FindBracket(p * 0.8, p * 1.2)

        resultm1 = Optimizer.FindExtremum()

        If Optimizer.Status = IterativeAlgorithmStatus.Converged Then
            Return resultm1
        End If


        'Build the return string for when the local solvers are unable to converge to the correct value.
        errormessage = "Tentativa 1: " & Optimizer.Status.ToString

        Return errormessage

    End Function

#End Region

#Region "Logarithmic Distribution"


    'g(i; p) = -1 / ln(1 - p) * p ^ i / i
    '
    'p : 0 <= p <= 1
    ' i is in [1, +inf)

    Function xLOGLIK_Logarithmic(ByVal data As Vector, ByVal parameters As Double) As Double

        ' Uses the header formula g(i; p) = −p^i/(i·ln(1−p)), defined for i ≥ 1. Its clamping and
        ' penalty follow the geometric version.
        Dim i, n As Integer
        Dim s As Double

        Dim Prob_i As Double
        Dim ni As Double = 1

        If parameters < 0 Then
            parameters = (-1) * parameters
            ni = 1.1
        End If

        ' At p = 1, ln(1−p) in the header formula is undefined. A constructor exception there is
        ' caught below and yields the sentinel score.
        If parameters > 1 Then
            ni = 1.1 * parameters
            parameters = 1
        End If

        Dim mydist As Statistics.Distributions.LogarithmicSeriesDistribution

        Try
            mydist = New Statistics.Distributions.LogarithmicSeriesDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        s = 0
        n = data.Length - 1
        For i = 0 To n


            ' Observations rounded by CInt to 0 or below lie outside the header formula's support,
            ' i ≥ 1.
            Prob_i = mydist.Probability(CInt(data(i)))

            If Prob_i = 0 Then

                Return Single.MinValue

            End If

            s += Log(Prob_i) * ni

        Next

        Return s


    End Function

    Function xFIT_Logarithmic(ByVal data As Vector)

        Dim resultm1 As Double
        Dim errormessage As String
        Dim p As Double
        Dim Ave As Double = data.Average
        Dim Var As Double = data.PopulationVariance

        ' This equals 1 − mean/E[X²], with E[X²] = variance + mean². For this distribution,
        ' mean/E[X²] = 1−p. Mean 2 and population variance 2 give E[X²] = 6 and p = 1 − 2/6 ≈
        ' 0.667, so the search starts from about 0.533 and 0.8.
        p = ((-Var) - Ave ^ 2 + Ave) / ((-Var) - Ave ^ 2)


        Dim Optimizer As Optimization.BrentOptimizer
        Optimizer = New Optimization.BrentOptimizer

        Optimizer.ObjectiveFunction = Function(par) xLOGLIK_Logarithmic(CType(data, Vector), par)
        Optimizer.SolutionTest.AbsoluteTolerance = 0.001
        Optimizer.ExtremumType = ExtremumType.Maximum
        Optimizer.FindBracket(p * 0.8, p * 1.2)

        resultm1 = Optimizer.FindExtremum()

        If Optimizer.Status = IterativeAlgorithmStatus.Converged Then
            Return resultm1
        End If


        'Build the return string for when the local solvers are unable to converge to the correct value.
        errormessage = "Tentativa 1: " & Optimizer.Status.ToString

        Return errormessage

    End Function

#End Region

#End Region

#Region "Gamma Distribution"


    ''' <summary>
    ''' Evaluates the log-likelihood of the modified gamma function
    ''' </summary>
    ''' <param name="data">The data.</param>
    ''' <param name="parameters">The parameters.</param>
    Function xLOGLIK_Gamma(ByVal data As Vector, ByVal parameters As Vector)

        ' The parameters vector must hold at least three entries. Only the first two are
        ' sign-checked; parameters(2) is forwarded to sPDF_Gamma unchanged.
        Dim i, n As Integer
        Dim s As Double

        Dim pdf_i As Double
        Dim ni As Double = 1

        If parameters(0) < 0 Then

            parameters(0) = parameters(0) * (-1)
            ni = 1.1

        End If

        If parameters(1) < 0 Then


            parameters(1) = parameters(1) * (-1)
            ni = 1.1

        End If

        s = 0
        n = data.Length - 1

        Try

            For i = 0 To n
                ' The index reads and the density call are inside the Try, so a failure here
                ' returns the sentinel score rather than propagating.
                pdf_i = XLLModule1.XLLContainer.sPDF_Gamma(data(i), parameters(0), parameters(1), parameters(2))

                If pdf_i = 0 Then
                    Return Single.MinValue
                End If

                s += Log(pdf_i)

            Next

        Catch
            Return Single.MinValue

        End Try

        ' Same absolute-value penalty as the inverse Gaussian version: a sum of −100 at a mirrored
        ' point becomes −110.
        If ni <> 1 Then s -= Math.Abs(s) * (ni - 1)
        Return s

    End Function

    ''' <summary>
    ''' The numerical gradient covers every entry of the parameters vector, including the third one
    ''' that xLOGLIK_Gamma forwards without a sign check.
    ''' </summary>
    Function xLOGLIKJACOBIAN_Gamma(ByVal data As Vector, ByVal parameters As Vector) As Vector

        Dim GF As Func(Of Vector, Double) = Function(x) xLOGLIK_Gamma(data, x)
        Dim GradientF = FunctionMath.GetNumericalGradient(GF)

        Dim J As Vector = GradientF(parameters, Nothing)

        Return J

    End Function

#End Region

End Module
