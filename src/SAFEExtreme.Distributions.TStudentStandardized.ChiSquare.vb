' Fits probability distributions to a data vector by maximum likelihood, using the Extreme
' optimizers. The xLOGLIK_* functions sum the log of a density over every data point. All but the
' t one return Single.MinValue as soon as a density is zero, and all but the Pert one lower the
' total by a tenth of its absolute value when a parameter had to be sign-flipped or clamped into
' range. Each xFIT_* that takes several parameters builds a starting guess from the data and runs
' BFGS, with a numerical gradient from the matching xLOGLIKJACOBIAN_*. It falls back to
' Nelder-Mead from the same guess and returns a status string when neither solver reports status
' -1. The t fit follows the same pattern with two one-dimensional Brent searches.
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.Special
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Stats
Imports System.Math
Imports XLLModule1.XLLContainer


Partial Module SAFEExtreme
    ''' <summary>
    ''' Log-likelihood of a Student t with mean 0 and unit variance, where parameters is the degrees
    ''' of freedom. A negative value is scored at its absolute value and the sum is lowered by a
    ''' tenth of its size, so the maximizer is pushed back toward positive values.
    ''' </summary>
    Function xLOGLIK_TStudentStandardized(data As Vector, parameters As Double) As Double
        Dim dShape As Double = 1
        ' parameters is a Double passed ByVal, so the flip only affects this call. The optimizer
        ' keeps its own negative value, and the penalty at the end makes that side score worse.
        If parameters < 0 Then
            parameters = parameters * -1
            dShape = 1.1
        End If
        Dim n%, T#
        ' n is the last index. An empty vector gives n = -1, the loop below never runs and the
        ' result is 0.
        n = data.Length - 1
        ' Unit variance: the t scale is √((ν-2)/ν).
        Dim sc = Sqrt((parameters - 2) / parameters)
        ' Normalizing constant Γ((ν+1)/2) / (Γ(ν/2)·√(πν)·scale), computed through LogGamma to avoid
        ' overflow.
        Dim c = Exp(LogGamma((parameters + 1) / 2) - LogGamma(parameters / 2)) * (1 / (Sqrt(pi * parameters) * sc))
        T = 0

        ' The function name serves as the running sum. No Return follows the loop, so its final
        ' value is what the caller gets.
        xLOGLIK_TStudentStandardized = 0

        For i = 0 To n
            ' Kernel of the scaled t density: (1 + (x/sc)²/ν)^(-(ν+1)/2). With ν = 4, sc = √(2/4)
            ' ≈ 0.707, so x = 1 gives (1 + 2/4)^(-2.5) = 1.5^-2.5 ≈ 0.363, while x = 0 gives 1 and
            ' leaves only log c.
            T = (1 + 1 / parameters * ((data(i) - 0) / sc) ^ 2) ^ (-((parameters + 1) / 2))
            ' Log is taken of c·T for each point, so the total is n+1 copies of log c plus each
            ' log T.
            xLOGLIK_TStudentStandardized = xLOGLIK_TStudentStandardized + Log(c * T)
        Next
        ' Applied only after a sign flip. A sum of -50 becomes -50 - 5 = -55 and a sum of 20
        ' becomes 18, so either way the flipped value scores below its positive counterpart.
        If dShape <> 1 Then xLOGLIK_TStudentStandardized -= Abs(xLOGLIK_TStudentStandardized) * (dShape - 1)

    End Function

    ''' <summary>
    ''' Returns an Object: the degrees-of-freedom estimate as a Double when either Brent search
    ''' reports status -1, otherwise a string holding both statuses.
    ''' </summary>
    Function xFIT_TStudentStandardized(data As Vector)

        Dim resultLoglik
        Dim initGuess

        Dim optimizer1 = New BrentOptimizer()
        optimizer1.ObjectiveFunction = Function(X) xLOGLIK_TStudentStandardized(data, X)
        optimizer1.ExtremumType = ExtremumType.Maximum
        ' The first search brackets the maximum from the points 2 and 100 before FindExtremum
        ' runs.
        optimizer1.FindBracket(2, 100)

        resultLoglik = optimizer1.FindExtremum()

        ' Only status -1 is accepted. Any other status discards this estimate and moves on to the
        ' second search.
        If optimizer1.Status = -1 Then
            Return resultLoglik
        End If

        '***Second Method***
        Dim optimizer2 As New BrentOptimizer()
        optimizer2.ObjectiveFunction = Function(X) xLOGLIK_TStudentStandardized(data, X)
        optimizer2.SolutionTest.AbsoluteTolerance = 0.001 'Now, 0.000000001 by default
        optimizer2.ExtremumType = ExtremumType.Maximum
        ' The second attempt brackets from 0 and 1 with the looser 0.001 tolerance set above. Its
        ' objective is the same log-likelihood.
        optimizer2.FindBracket(0, 1)

        initGuess = optimizer2.FindExtremum()

        If optimizer2.Status = -1 Then 'Global status
            Return initGuess
        End If

        'Return Status
        Dim MLstatus = "Tentativa 1: " & optimizer1.Status.ToString & "Tentativa 1: " & optimizer2.Status.ToString
        Return MLstatus

    End Function

    ''' <summary>
    ''' Takes a two-element vector. Only the second element is checked for sign, and writing its
    ''' absolute value back changes the vector object the caller handed in.
    ''' </summary>
    Function xLOGLIK_Cauchy(data As Vector, parameters As Vector)

        Dim dShape As Double = 1
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            dShape = 1.1
        End If

        Dim n% = data.Length - 1
        Dim lik#, c#
        c = parameters(1)

        'Constant: continua tão lento porque usa a rotina SLow de PDF

        Dim logLik As Double = 0

        For i = 0 To n

            lik = sPDF_Cauchy(data(i), parameters(0), parameters(1))
            ' A zero density would make Log return negative infinity. Returning Single.MinValue
            ' (about -3.4E38) keeps the score finite, and it also skips the sign penalty below.
            If lik = 0 Then Return Single.MinValue
            logLik = logLik + Log(lik)


        Next

        If dShape <> 1 Then logLik -= Abs(logLik) * (dShape - 1)
        Return logLik

    End Function

    ''' <summary>
    ''' Numerical gradient of xLOGLIK_Cauchy for a fixed data vector, used by BFGS. Each call costs
    ''' several log-likelihood evaluations.
    ''' </summary>
    Function xLOGLIKJACOBIAN_Cauchy(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        Dim Gradient As Vector

        Dim gob As System.Func(Of Vector, Vector, Vector) = Extreme.Mathematics.FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Cauchy(data, x))
        ' The second argument is Nothing, so the gradient is taken from the delegate's return
        ' value.
        Gradient = gob(parameters, Nothing)

        Return Gradient
    End Function
    ''' <summary>
    ''' Returns an Object: the fitted vector from BFGS or, failing that, from Nelder-Mead, otherwise
    ''' a status string.
    ''' </summary>
    Function xFIT_Cauchy(data As Vector)
        Dim resultML As Vector
        Dim resultNM

        ' Quasi Newton Optimizer
        Dim initGuess As Vector = Vector.Create(New Double() {Mean(data), PopulationStandardDeviation(data)})
        Dim optimizer As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)
        optimizer.ObjectiveFunction = Function(X) xLOGLIK_Cauchy(data, X)
        ' BFGS asks for the gradient at each point it needs, and xLOGLIKJACOBIAN_Cauchy recomputes
        ' it from the data.
        optimizer.FastGradientFunction = Function(X, gradient_guess) xLOGLIKJACOBIAN_Cauchy(data, X)
        ' Both solvers start from the sample mean and population standard deviation, in the first
        ' and second slots.
        optimizer.InitialGuess = initGuess

        optimizer.ExtremumType = ExtremumType.Maximum ' Maximiza a função de likelihood

        resultML = optimizer.FindExtremum()

        ' And evaluates both tests. Besides status -1, the result must not compare equal to
        ' initGuess, so a result equal to the start falls through to Nelder-Mead.
        If optimizer.Status = -1 And resultML <> initGuess Then 'Global status
            Return resultML
        End If

        'Caso a solução do BFGS não tenha convergido, tenta-se uma solução Derivative-Free
        ' Nelder-Mead Optimizer
        Dim optimizer2 As New NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(X) xLOGLIK_Cauchy(data, X)
        ' Nelder-Mead restarts from the original guess, not from the BFGS result, and uses no
        ' gradient.
        optimizer2.InitialGuess = initGuess
        optimizer2.ExtremumType = ExtremumType.Maximum

        resultNM = optimizer2.FindExtremum()

        If optimizer2.Status = -1 Then 'Global status
            Return resultNM
        End If

        'Return Status
        Dim MLstatus = "BFGS solver: " & optimizer.Status.ToString & "NelderMead solver: " & optimizer2.Status.ToString
        ' Reached only when neither solver reports status -1. The two statuses are joined with no
        ' separator.
        Return MLstatus

    End Function


    ''' <summary>
    ''' Same scheme as xLOGLIK_Cauchy but with sPDF_Gumbel: only the second element is
    ''' sign-corrected, and a zero density returns Single.MinValue.
    ''' </summary>
    Function xLOGLIK_Gumbel(data As Vector, parameters As Vector)

        Dim dShape As Double = 1
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            dShape = 1.1
        End If
        Dim n% = data.Length - 1

        Dim lik#, c#
        c = parameters(1)


        Dim logLik As Double = 0

        For i = 0 To n

            lik = sPDF_Gumbel(data(i), parameters(0), parameters(1))
            If lik = 0 Then Return Single.MinValue
            logLik = logLik + Log(lik)


        Next

        If dShape <> 1 Then logLik -= Abs(logLik) * (dShape - 1)
        Return logLik

    End Function

    Function xLOGLIKJACOBIAN_Gumbel(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        Dim Gradient As Extreme.Mathematics.Vector

        Dim gob As System.Func(Of Vector, Vector, Vector) = Extreme.Mathematics.FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Gumbel(data, x))
        Gradient = gob(parameters, Nothing)

        Return Gradient
    End Function

    ''' <summary>
    ''' Same BFGS-then-Nelder-Mead sequence as xFIT_Cauchy, also seeded with the mean and population
    ''' standard deviation.
    ''' </summary>
    Function xFIT_Gumbel(data As Vector)
        Dim resultML As Vector
        Dim resultNM

        ' Quasi Newton Optimizer
        Dim initGuess As Vector = Vector.Create(New Double() {Mean(data), PopulationStandardDeviation(data)})
        Dim optimizer As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)
        optimizer.ObjectiveFunction = Function(X) xLOGLIK_Gumbel(data, X)
        optimizer.FastGradientFunction = Function(X, gradient_guess) xLOGLIKJACOBIAN_Gumbel(data, X)
        optimizer.InitialGuess = initGuess

        optimizer.ExtremumType = ExtremumType.Maximum ' Maximiza a função de likelihood

        resultML = optimizer.FindExtremum()

        If optimizer.Status = -1 And resultML <> initGuess Then 'Global status
            Return resultML
        End If

        'Caso a solução do BFGS não tenha convergido, tenta-se uma solução Derivative-Free
        ' Nelder-Mead Optimizer
        Dim optimizer2 As New NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(X) xLOGLIK_Gumbel(data, X)
        optimizer2.InitialGuess = initGuess
        optimizer2.ExtremumType = ExtremumType.Maximum

        resultNM = optimizer2.FindExtremum()

        If optimizer2.Status = -1 Then 'Global status
            Return resultNM
        End If

        'Return Status
        Dim MLstatus = "BFGS solver: " & optimizer.Status.ToString & "NelderMead solver: " & optimizer2.Status.ToString
        Return MLstatus

    End Function

    ''' <summary>
    ''' Both elements are sign-corrected here, and each correction writes into the caller's vector.
    ''' </summary>
    Function xLOGLIK_Beta(data As Vector, parameters As Vector)

        Dim dShape As Double = 1
        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            dShape = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            ' dShape is set to 1.1, not multiplied, so flipping both elements costs the same tenth
            ' as flipping one.
            dShape = 1.1
        End If
        Dim n% = data.Length - 1

        Dim lik#, c#
        c = parameters(1) 'Aqui eu gastei um xScale mas nao uso, portanto coloquei c#

        Dim logLik As Double = 0

        For i = 0 To n

            ' sPDF_Beta gets both parameters for every point. A point where it returns 0 ends the
            ' sum at Single.MinValue.
            lik = sPDF_Beta(data(i), parameters(0), parameters(1))
            If lik = 0 Then Return Single.MinValue
            logLik = logLik + Log(lik)


        Next

        If dShape <> 1 Then logLik -= Abs(logLik) * (dShape - 1)
        Return logLik

    End Function

    Function xLOGLIKJACOBIAN_Beta(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        Dim Gradient As Vector

        Dim gob As System.Func(Of Vector, Vector, Vector) = Extreme.Mathematics.FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Beta(data, x))
        Gradient = gob(parameters, Nothing)

        Return Gradient
    End Function

    Function xFIT_Beta(data As Vector)
        Dim resultML As Vector
        Dim resultNM

        ' Quasi Newton Optimizer
        Dim initGuess As Vector = Vector.Create(New Double() {Mean(data), PopulationStandardDeviation(data)})
        Dim optimizer As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)
        optimizer.ObjectiveFunction = Function(X) xLOGLIK_Beta(data, X)
        optimizer.FastGradientFunction = Function(X, gradient_guess) xLOGLIKJACOBIAN_Beta(data, X)
        ' The start is again the sample mean and population standard deviation, used as the two
        ' arguments passed to sPDF_Beta.
        optimizer.InitialGuess = initGuess

        optimizer.ExtremumType = ExtremumType.Maximum ' Maximiza a função de likelihood


        resultML = optimizer.FindExtremum()

        If optimizer.Status = -1 And resultML <> initGuess Then 'Global status
            Return resultML
        End If

        'Caso a solução do BFGS não tenha convergido, tenta-se uma solução Derivative-Free
        ' Nelder-Mead Optimizer
        Dim optimizer2 As New NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(X) xLOGLIK_Beta(data, X)
        optimizer2.InitialGuess = initGuess
        optimizer2.ExtremumType = ExtremumType.Maximum

        resultNM = optimizer2.FindExtremum()

        If optimizer2.Status = -1 Then 'Global status
            Return resultNM
        End If

        'Return Status
        Dim MLstatus = "BFGS solver: " & optimizer.Status.ToString & "NelderMead solver: " & optimizer2.Status.ToString
        Return MLstatus


    End Function


    ''' <summary>
    ''' Three parameters plus a constant 4 go to sPDF_Pert, with no sign correction or penalty.
    ''' </summary>
    Function xLOGLIK_Pert(data As Vector, parameters As Vector)


        Dim logLik As Double = 0
        Dim lik#

        Dim n% = data.Length - 1
        ' Any exception raised while evaluating returns the same Single.MinValue as a zero
        ' density, so the optimizer cannot tell the two cases apart.
        Try
            For i = 0 To n

                lik = sPDF_Pert(data(i), parameters(0), parameters(1), parameters(2), 4)
                If lik = 0 Then Return Single.MinValue
                logLik = logLik + Log(lik)

            Next

        Catch
            Return Single.MinValue
        End Try

        Return logLik

    End Function


    Function xLOGLIK_Pareto(data As Vector, parameters As Vector)

        Dim dShape As Double = 1
        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            dShape = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            dShape = 1.1
        End If
        'se o parameter é maior que o min dos dados
        If parameters(1) > data.Min Then
            ' The second element may not exceed the smallest data value. With a data minimum of 3
            ' and parameters(1) = 5, it is set to 3 and the penalty applies.
            parameters(1) = data.Min
            dShape = 1.1
        End If


        Dim logLik As Double = 0

        Dim n% = data.Length - 1, lik As Double

        Try
            For i = 0 To n

                lik = sPDF_Pareto(data(i), parameters(0), parameters(1))
                If lik = 0 Then Return Single.MinValue
                logLik = logLik + Log(lik)


            Next

        Catch
            Return Single.MinValue
        End Try

        ' One tenth is subtracted whether the trigger was a sign flip, the cap at data.Min, or
        ' both.
        If dShape <> 1 Then logLik -= Abs(logLik) * (dShape - 1)
        Return logLik

    End Function

    Function xLOGLIKJACOBIAN_Pareto(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        Dim Gradient As Vector

        Dim gob As System.Func(Of Vector, Vector, Vector) = Extreme.Mathematics.FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Pareto(data, x))
        Gradient = gob(parameters, Nothing)

        Return Gradient
    End Function

    Function xFIT_Pareto(data As Vector)
        ' Starting exponent ln 2 / ln(median / min). With min 1 and median 4 this is 0.693 / 1.386
        ' = 0.5. If the median equals the minimum, the denominator is 0 and alpha is infinite.
        Dim alpha As Double = Log(2) / Log(Median(data) / data.Min)
        Dim resultML As Vector
        Dim resultNM

        ' Quasi Newton Optimizer
        Dim initGuess As Vector = Vector.Create(New Double() {alpha, data.Min})

        Dim optimizer As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)
        optimizer.ObjectiveFunction = Function(w) xLOGLIK_Pareto(data, w)
        optimizer.FastGradientFunction = Function(w, gradient_guess) xLOGLIKJACOBIAN_Pareto(data, w)
        ' The start pairs that alpha with data.Min in the second slot, the largest value
        ' xLOGLIK_Pareto accepts there without clamping.
        optimizer.InitialGuess = initGuess

        optimizer.ExtremumType = ExtremumType.Maximum ' Maximiza a função de likelihood

        resultML = optimizer.FindExtremum()

        If optimizer.Status = -1 And resultML <> initGuess Then 'Global status
            Return resultML
        End If

        'Caso a solução do BFGS não tenha convergido, tenta-se uma solução Derivative-Free
        ' Nelder-Mead Optimizer
        Dim optimizer2 As New NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(w) xLOGLIK_Pareto(data, w)
        optimizer2.InitialGuess = initGuess
        optimizer2.ExtremumType = ExtremumType.Maximum

        resultNM = optimizer2.FindExtremum()

        If optimizer2.Status = -1 Then 'Global status
            Return resultNM
        End If

        'Return Status
        Dim MLstatus = "BFGS solver: " & optimizer.Status.ToString & "NelderMead solver: " & optimizer2.Status.ToString
        Return MLstatus

    End Function

    ''' <summary>
    ''' parameters(0) is passed unchanged, parameters(1) is sign-corrected and parameters(2) is
    ''' capped at data.Min. Any of these corrections triggers the same single penalty.
    ''' </summary>
    Function xLOGLIK_GeneralizedPareto(data As Vector, parameters As Vector)

        Dim dShape As Double = 1
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            dShape = 1.1
        End If
        'se o parameter é maior que o min dos dados
        If parameters(2) > data.Min Then
            parameters(2) = data.Min
            dShape = 1.1
        End If

        ' como xParameters = xShape, xScale, xLocation e não uso xShape2...
        Dim logLik As Double = 0
        Dim n% = data.Length - 1, lik As Double

        Try
            For i = 0 To n

                ' sPDF_GeneralizedPareto is called with all three elements in order for each
                ' point.
                lik = sPDF_GeneralizedPareto(data(i), parameters(0), parameters(1), parameters(2))
                If lik = 0 Then Return Single.MinValue
                logLik = logLik + Log(lik)


            Next

        Catch
            ' An exception in the loop yields Single.MinValue, the same score as a zero density.
            Return Single.MinValue
        End Try

        If dShape <> 1 Then logLik -= Abs(logLik) * (dShape - 1)
        Return logLik

    End Function

    Function xLOGLIKJACOBIAN_GeneralizedPareto(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        Dim Gradient As Vector

        Dim gob As System.Func(Of Vector, Vector, Vector) = Extreme.Mathematics.FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_GeneralizedPareto(data, x))
        Gradient = gob(parameters, Nothing)

        Return Gradient
    End Function

    Function xFIT_GeneralizedPareto(data As Vector)

        Dim resultML As Vector
        Dim resultNM


        ' Quasi Newton Optimizer
        Dim SD = PopulationStandardDeviation(data)
        ' Fixed start: 5 in the first slot, a tenth of the minimum in the second and the minimum
        ' itself in the third. With data.Min = 2 this is {5, 0.2, 2}, which keeps the third slot
        ' at the cap.
        Dim initGuess As Vector = Vector.Create(New Double() {5, data.Min / 10, data.Min})
        Dim optimizer As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)
        optimizer.ObjectiveFunction = Function(w) xLOGLIK_GeneralizedPareto(data, w)
        optimizer.FastGradientFunction = Function(w, gradient_guess) xLOGLIKJACOBIAN_GeneralizedPareto(data, w)
        optimizer.InitialGuess = initGuess

        optimizer.ExtremumType = ExtremumType.Maximum ' Maximiza a função de likelihood

        resultML = optimizer.FindExtremum()

        ' No comment follows the status test here, but it is the same test as in the other fits:
        ' status -1 and a result that differs from initGuess.
        If optimizer.Status = -1 And resultML <> initGuess Then
            Return resultML
        End If

        'Caso a solução do BFGS não tenha convergido, tenta-se uma solução Derivative-Free
        ' Nelder-Mead Optimizer
        Dim optimizer2 As New NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(w) xLOGLIK_GeneralizedPareto(data, w)
        optimizer2.InitialGuess = initGuess
        optimizer2.ExtremumType = ExtremumType.Maximum

        resultNM = optimizer2.FindExtremum()

        If optimizer2.Status = -1 Then 'Global status
            Return resultNM
        End If

        'Return Status
        Dim MLstatus = "BFGS solver: " & optimizer.Status.ToString & "NelderMead solver: " & optimizer2.Status.ToString
        Return MLstatus


    End Function

    ''' <summary>
    ''' Degrees of freedom as a scalar, flipped locally when negative, as in the t function.
    ''' </summary>
    Function xLOGLIK_ChiSquare(data As Vector, parameters As Double) As Double

        Dim dShape As Double = 1
        If parameters < 0 Then
            parameters = parameters * -1
            dShape = 1.1
        End If

        Dim chi2Dist As ChiSquareDistribution

        Try
            ' If the ChiSquareDistribution constructor throws for the given degrees of freedom,
            ' the score is Single.MinValue with no penalty.
            chi2Dist = New ChiSquareDistribution(parameters)
        Catch ex As Exception
            Return Single.MinValue
        End Try

        Dim n%, lik#

        xLOGLIK_ChiSquare = 0

        n = data.Length - 1
        For i = 0 To n

            ' The density comes from the library's ChiSquareDistribution rather than from a module
            ' sPDF_ routine.
            lik = chi2Dist.ProbabilityDensityFunction(data(i))
            If lik = 0 Then Return Single.MinValue
            xLOGLIK_ChiSquare = xLOGLIK_ChiSquare + Log(lik)


        Next
        ' As in the t function, the result is the value left in the function name, because no
        ' Return follows.
        If dShape <> 1 Then xLOGLIK_ChiSquare -= Abs(xLOGLIK_ChiSquare) * (dShape - 1)

    End Function


End Module
