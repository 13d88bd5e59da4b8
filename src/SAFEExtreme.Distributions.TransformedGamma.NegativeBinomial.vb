' Fits several probability distributions to a data vector by maximum likelihood, with each family
' written as a log-likelihood, a numerical gradient of it and, for most families, a fit routine.
' Each log-likelihood sums the logs of densities from XLL.XLLContainer over every data point. It
' folds parameters that fall outside their range back into it and lowers the score when it does
' so. The two-parameter families also cap the second parameter below 1. The fit routines try BFGS,
' which uses the gradient wrapper, and then Nelder-Mead from the same starting point, returning
' the parameter Vector or a String of solver statuses. The binomial fit follows Nelder-Mead with a
' unit-step search on the first parameter that keeps the mean fixed.
Imports AddinExpress.XL
Imports XLL = SAFE.XLLModule1
Imports Extreme.Mathematics
Imports Extreme.DataAnalysis
Imports Extreme.Statistics
Imports Extreme.Statistics.TimeSeriesAnalysis

Partial Module SAFEExtreme

#Region "Distributions"

    ''' <summary>
    ''' Returns Object, not Vector, because it can return either the fitted parameters or a status
    ''' message. The starting point is fixed at 2 and 10 for the first two parameters, and the third
    ''' is set to the sample mean.
    ''' </summary>
    Function xFIT_TransformedGamma(data As Vector)

        Dim p1stGuess(2) As Double
        p1stGuess(0) = 2
        p1stGuess(1) = 10
        p1stGuess(2) = data.Average()

        Dim V1stGuess As Vector = Vector.Create(p1stGuess)

        ' create a QuasiNewtonOptimizer
        Dim optimizer1 As New Optimization.QuasiNewtonOptimizer(Optimization.QuasiNewtonMethod.Bfgs)
        optimizer1.ObjectiveFunction = Function(x) xLOGLIK_TransformedGamma(data, x)
        ' The optimizer's second argument y is ignored, and a newly computed gradient vector is
        ' returned in its place.
        optimizer1.FastGradientFunction = Function(x, y) xLOGLIKJACOBIAN_TransformedGamma(data, x)
        optimizer1.InitialGuess = V1stGuess
        optimizer1.ExtremumType = Optimization.ExtremumType.Maximum
        Dim result As Vector = optimizer1.FindExtremum()

        ' A BFGS run counts only if it converged and moved away from the start. Otherwise
        ' Nelder-Mead runs from the same initial guess.
        If optimizer1.Status = AlgorithmStatus.Converged And result <> V1stGuess Then
            Return result
        End If

        Dim optimizer2 As New Optimization.NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(x) xLOGLIK_TransformedGamma(data, x)
        optimizer2.InitialGuess = V1stGuess
        optimizer2.ExtremumType = Optimization.ExtremumType.Maximum
        ' Nelder-Mead needs no gradient. It is made to run at least 200 iterations with a 1e-6
        ' absolute tolerance before it can report convergence.
        optimizer2.SolutionTest.AbsoluteTolerance = 0.000001
        optimizer2.MinIterations = 200
        Dim result2 As Vector = optimizer2.FindExtremum()
        If optimizer2.Status = AlgorithmStatus.Converged Then
            Return result2
        End If
        Dim ee As String
        'not success
        ee = "BFGS solver: " + optimizer1.Status.ToString + "NelderMead solver: " + optimizer2.Status.ToString
        ' When neither solver converges, a String is returned instead of a Vector, so callers must
        ' check the returned type.
        Return ee

    End Function

#Region "NormalInverseGaussian"

    ''' <summary>
    ''' Negative values in slots 1 and 3 are folded to their absolute value and written into
    ''' parameters itself. Any density of zero, or any exception, yields Single.MinValue (about
    ''' -3.4e38), which lies far below ordinary sums and steers the optimizer away.
    ''' </summary>
    Function xLOGLIK_NormalInverseGaussian(data As Vector, parameters As Vector)
        Dim dSum, pdf As Double
        Dim weightmultiply As Double = 1
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            ' The factor lowers the whole log-likelihood sum by a tenth of its size, so points
            ' reached with a negative parameter score worse than their mirror image.
            weightmultiply = 1.1
        End If
        ' This sets the same 1.1 weight as slot 1 does, so two negative parameters are penalized
        ' no more than one.
        If parameters(3) < 0 Then
            parameters(3) = parameters(3) * -1
            weightmultiply = 1.1
        End If
        dSum = 0
        Dim nCount As Integer = data.Length - 1

        Try
            For i = 0 To nCount
                pdf = XLL.XLLContainer.sPDF_NormalInverseGaussian(data.Item(i), parameters(0), parameters(1), parameters(2), parameters(3))
                If pdf = 0 Then Return Single.MinValue
                dSum = dSum + Math.Log(pdf)
            Next
            If weightmultiply <> 1 Then dSum -= Math.Abs(dSum) * (weightmultiply - 1)
            Return dSum
        Catch
            Return Single.MinValue
        End Try

    End Function

    Function xLOGLIKJACOBIAN_NormalInverseGaussian(data As Vector, parameters As Vector) As Vector
        ' Wraps the log-likelihood as a function of the parameters alone, so that the library can
        ' differentiate it numerically. Each evaluation may fold signs in the vector it receives.
        Dim objectivefunction As Func(Of Vector, Double) = Function(x) xLOGLIK_NormalInverseGaussian(data, x)
        Dim g As Vector
        Dim gradient As Func(Of Vector, Vector, Vector)
        gradient = FunctionMath.GetNumericalGradient(objectivefunction)
        g = gradient.Invoke(parameters, Nothing)
        Return g
    End Function

    ''' <summary>
    ''' The starting point uses moment estimates in order: mean, kurtosis, skewness and population
    ''' variance in slots 0 to 3. The optimizers and the fallback match those of the
    ''' transformed-gamma fit.
    ''' </summary>
    Function xFIT_NormalInverseGaussian(data As Vector)

        Dim p1stGuess(3) As Double
        p1stGuess(0) = data.Average
        p1stGuess(1) = Stats.PopulationKurtosis(data)
        p1stGuess(2) = Stats.PopulationSkewness(data)
        p1stGuess(3) = Stats.PopulationVariance(data)

        Dim V1stGuess As Vector = Vector.Create(p1stGuess)

        ' create a QuasiNewtonOptimizer
        Dim optimizer1 As New Optimization.QuasiNewtonOptimizer(Optimization.QuasiNewtonMethod.Bfgs)
        optimizer1.ObjectiveFunction = Function(x) xLOGLIK_NormalInverseGaussian(data, x)
        optimizer1.FastGradientFunction = Function(x, y) xLOGLIKJACOBIAN_NormalInverseGaussian(data, x)
        optimizer1.InitialGuess = V1stGuess
        optimizer1.ExtremumType = Optimization.ExtremumType.Maximum
        Dim result As Vector = optimizer1.FindExtremum()

        If optimizer1.Status = AlgorithmStatus.Converged And result <> V1stGuess Then
            Return result
        End If

        Dim optimizer2 As New Optimization.NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(x) xLOGLIK_NormalInverseGaussian(data, x)
        optimizer2.InitialGuess = V1stGuess
        optimizer2.ExtremumType = Optimization.ExtremumType.Maximum
        optimizer2.SolutionTest.AbsoluteTolerance = 0.000001
        optimizer2.MinIterations = 200
        Dim result2 As Vector = optimizer2.FindExtremum()
        If optimizer2.Status = AlgorithmStatus.Converged Then
            Return result2
        End If
        Dim ee As String
        'not success
        ee = "BFGS solver: " + optimizer1.Status.ToString + "NelderMead solver: " + optimizer2.Status.ToString
        Return ee

    End Function

#End Region

#Region "Hyperbolic"

    ''' <summary>
    ''' Works like the normal-inverse-Gaussian log-likelihood, with the same folding of slots 1 and
    ''' 3 and the same Single.MinValue floor.
    ''' </summary>
    Function xLOGLIK_Hyperbolic(data As Vector, parameters As Vector)
        Dim dSum, pdf As Double
        Dim weightmultiply As Double = 1
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            weightmultiply = 1.1
        End If
        If parameters(3) < 0 Then
            parameters(3) = parameters(3) * -1
            weightmultiply = 1.1
        End If
        dSum = 0
        Dim nCount As Integer = data.Length - 1

        Try
            For i = 0 To nCount
                pdf = XLL.XLLContainer.sPDF_Hyperbolic(data.Item(i), parameters(0), parameters(1), parameters(2), parameters(3))
                If pdf = 0 Then Return Single.MinValue
                dSum = dSum + Math.Log(pdf)
            Next
            ' Worked example: a sum of -300 with a folded parameter becomes -300 - 30 = -330. A
            ' positive sum of 40 becomes 40 - 4 = 36, so the score always drops.
            If weightmultiply <> 1 Then dSum -= Math.Abs(dSum) * (weightmultiply - 1)
            Return dSum
        Catch
            Return Single.MinValue
        End Try

    End Function

    Function xLOGLIKJACOBIAN_Hyperbolic(data As Vector, parameters As Vector) As Vector
        Dim objectivefunction As Func(Of Vector, Double) = Function(x) xLOGLIK_Hyperbolic(data, x)
        Dim g As Vector
        Dim gradient As Func(Of Vector, Vector, Vector)
        gradient = FunctionMath.GetNumericalGradient(objectivefunction)
        g = gradient.Invoke(parameters, Nothing)
        Return g
    End Function

    ''' <summary>
    ''' Uses the same moment-based start and the same BFGS-then-Nelder-Mead sequence as the
    ''' normal-inverse-Gaussian fit.
    ''' </summary>
    Function xFIT_Hyperbolic(data As Vector)

        Dim p1stGuess(3) As Double
        p1stGuess(0) = data.Average
        p1stGuess(1) = Stats.PopulationKurtosis(data)
        p1stGuess(2) = Stats.PopulationSkewness(data)
        p1stGuess(3) = Stats.PopulationVariance(data)

        Dim V1stGuess As Vector = Vector.Create(p1stGuess)

        ' create a QuasiNewtonOptimizer
        Dim optimizer1 As New Optimization.QuasiNewtonOptimizer(Optimization.QuasiNewtonMethod.Bfgs)
        optimizer1.ObjectiveFunction = Function(x) xLOGLIK_Hyperbolic(data, x)
        optimizer1.FastGradientFunction = Function(x, y) xLOGLIKJACOBIAN_Hyperbolic(data, x)
        optimizer1.InitialGuess = V1stGuess
        optimizer1.ExtremumType = Optimization.ExtremumType.Maximum
        Dim result As Vector = optimizer1.FindExtremum()

        If optimizer1.Status = AlgorithmStatus.Converged And result <> V1stGuess Then
            Return result
        End If

        Dim optimizer2 As New Optimization.NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(x) xLOGLIK_Hyperbolic(data, x)
        optimizer2.InitialGuess = V1stGuess
        optimizer2.ExtremumType = Optimization.ExtremumType.Maximum
        optimizer2.SolutionTest.AbsoluteTolerance = 0.000001
        optimizer2.MinIterations = 200
        Dim result2 As Vector = optimizer2.FindExtremum()
        If optimizer2.Status = AlgorithmStatus.Converged Then
            Return result2
        End If
        Dim ee As String
        'not success
        ee = "BFGS solver: " + optimizer1.Status.ToString + "NelderMead solver: " + optimizer2.Status.ToString
        Return ee

    End Function

#End Region

#Region "TransformedBeta"

    ''' <summary>
    ''' Unlike the two families above, all four parameters are kept non-negative here. A negative
    ''' sign in any one of them triggers the 1.1 weight.
    ''' </summary>
    Function xLOGLIK_TransformedBeta(data As Vector, parameters As Vector)
        Dim dSum, pdf As Double
        Dim weightmultiply As Double = 1
        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            weightmultiply = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            weightmultiply = 1.1
        End If
        If parameters(2) < 0 Then
            parameters(2) = parameters(2) * -1
            weightmultiply = 1.1
        End If
        If parameters(3) < 0 Then
            parameters(3) = parameters(3) * -1
            weightmultiply = 1.1
        End If
        dSum = 0
        Dim nCount As Integer = data.Length - 1

        Try
            For i = 0 To nCount
                pdf = XLL.XLLContainer.sPDF_TransformedBeta(data.Item(i), parameters(0), parameters(1), parameters(2), parameters(3))
                If pdf = 0 Then Return Single.MinValue
                dSum = dSum + Math.Log(pdf)
            Next
            If weightmultiply <> 1 Then dSum -= Math.Abs(dSum) * (weightmultiply - 1)
            Return dSum
        Catch
            Return Single.MinValue
        End Try

    End Function

    Function xLOGLIKJACOBIAN_TransformedBeta(data As Vector, parameters As Vector) As Vector
        Dim objectivefunction As Func(Of Vector, Double) = Function(x) xLOGLIK_TransformedBeta(data, x)
        Dim g As Vector
        Dim gradient As Func(Of Vector, Vector, Vector)
        gradient = FunctionMath.GetNumericalGradient(objectivefunction)
        g = gradient.Invoke(parameters, Nothing)
        Return g
    End Function

    Function xFIT_TransformedBeta(data As Vector)

        ' This starting point does not depend on the data, and it is always 5, 4, 3, 2.
        Dim p1stGuess(3) As Double
        p1stGuess(0) = 5
        p1stGuess(1) = 4
        p1stGuess(2) = 3
        p1stGuess(3) = 2

        Dim V1stGuess As Vector = Vector.Create(p1stGuess)

        Dim optimizer1 As New Optimization.QuasiNewtonOptimizer(Optimization.QuasiNewtonMethod.Bfgs)
        optimizer1.ObjectiveFunction = Function(x) xLOGLIK_TransformedBeta(data, x)
        optimizer1.FastGradientFunction = Function(x, y) xLOGLIKJACOBIAN_TransformedBeta(data, x)
        optimizer1.InitialGuess = V1stGuess
        optimizer1.ExtremumType = Optimization.ExtremumType.Maximum
        Dim result As Vector = optimizer1.FindExtremum()

        If optimizer1.Status = AlgorithmStatus.Converged And result <> V1stGuess Then
            Return result
        End If

        Dim optimizer2 As New Optimization.NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(x) xLOGLIK_TransformedBeta(data, x)
        optimizer2.InitialGuess = V1stGuess
        optimizer2.ExtremumType = Optimization.ExtremumType.Maximum
        optimizer2.SolutionTest.AbsoluteTolerance = 0.000001
        optimizer2.MinIterations = 200
        Dim result2 As Vector = optimizer2.FindExtremum()
        If optimizer2.Status = AlgorithmStatus.Converged Then
            Return result2
        End If
        Dim ee As String
        'not success
        ee = "BFGS solver: " + optimizer1.Status.ToString + "NelderMead solver: " + optimizer2.Status.ToString
        Return ee

    End Function

#End Region

#Region "Binomial"

    ''' <summary>
    ''' The penalty here scales each log term by the weight instead of subtracting a share of the
    ''' total. There is no Try block, so an exception from the density call propagates to the
    ''' caller.
    ''' </summary>
    Function xLOGLIK_Binomial(data As Vector, parameters As Vector)
        Dim dSum, pdf As Double
        Dim weightmultiply As Double = 1

        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            weightmultiply = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            weightmultiply = 1.1
        End If
        ' This replaces any 1.1 weight set above. For example, p = 1.5 gives weight 1.1 * 1.5 =
        ' 1.65, and the density is evaluated at p = 0.999.
        If parameters(1) > 1 Then
            weightmultiply = 1.1 * parameters(1)
            parameters(1) = 0.999
        End If

        Dim nCount As Integer = data.Length - 1

        Dim v As Double = parameters(1)

        dSum = 0
        For i = 0 To nCount
            ' An error value (e.g. #NUM! for a count above the trials) scores as a zero density.
            Dim density As Object = XLL.XLLContainer.sPDF_Binomial(data.Item(i), parameters(0), parameters(1))
            If Not TypeOf density Is Double OrElse density = 0 Then Return Single.MinValue
            pdf = density

            ' Worked example: a term of log(pdf) = -2 with a weight of 1.65 adds -3.3 instead of
            ' -2.
            dSum = dSum + Math.Log(pdf) * weightmultiply
        Next
        Return dSum

    End Function

    Function xLOGLIKJACOBIAN_Binomial(data As Vector, parameters As Vector) As Vector
        Dim objectivefunction As Func(Of Vector, Double) = Function(x) xLOGLIK_Binomial(data, x)
        Dim g As Vector
        Dim gradient As Func(Of Vector, Vector, Vector)
        gradient = FunctionMath.GetNumericalGradient(objectivefunction)
        g = gradient.Invoke(parameters, Nothing)
        Return g
    End Function

    ''' <summary>
    ''' Starts from method-of-moments estimates, refines them with Nelder-Mead, then rounds the
    ''' first parameter to an integer and searches whole-number neighbours. In that search the
    ''' second parameter is always mean / first parameter.
    ''' </summary>
    Function xFIT_Binomial(data As Vector)
        Dim result As Vector
        Dim ee As String

        Dim imean As Double = data.Average
        Dim iVar As Double = Stats.PopulationVariance(data)

        Dim p As Double

        Dim n As Double

        ' Follows from mean = n*p and variance = n*p*(1-p). For a mean of 4 and a variance of 2.4,
        ' p = 1 - 0.6 = 0.4 and n = 4 / 0.4 = 10. When the variance is at least the mean, p is
        ' zero or negative and n is infinite or negative, which the log-likelihood then folds.
        p = 1 - (iVar / imean)
        n = imean / p

        Dim weight As Double
        Dim sum As Double = 0
        Dim lastsum As Double = 0
        Dim iter As Integer
        Dim stepsize As Double

        weight = 1

        '1. Nelder-Mead

        Dim p1stGuess(1) As Double
        p1stGuess(0) = n
        p1stGuess(1) = p

        Dim V1stGuess As Vector = Vector.Create(p1stGuess)
        Dim optimizer2 As New Optimization.NelderMeadOptimizer()
        optimizer2.ObjectiveFunction = Function(x) xLOGLIK_Binomial(data, x)
        optimizer2.InitialGuess = V1stGuess
        optimizer2.ExtremumType = Optimization.ExtremumType.Maximum
        optimizer2.SolutionTest.AbsoluteTolerance = 0.000001
        ' Only five minimum iterations are required here, because the integer search below refines
        ' the result.
        optimizer2.MinIterations = 5
        result = optimizer2.FindExtremum()
        ' itmp holds the best point found so far, and itmp2 holds the trial point. Both start as
        ' copies of the Nelder-Mead result.
        Dim itmp As Vector = Vector.Create(2)
        Dim itmp2 As Vector = Vector.Create(2)
        result.CopyTo(itmp)
        result.CopyTo(itmp2)
        '2. Iterative schema

        If optimizer2.Status = AlgorithmStatus.Converged Then
            itmp(0) = Math.Round(itmp(0), 0)
            ' Rounding n changes n*p, so p is recomputed to keep the mean exact. For example, n =
            ' 10.4 becomes 10 and p = 4 / 10 = 0.4.
            itmp(1) = imean / itmp(0)
            sum = xLOGLIK_Binomial(data, itmp)
            ' Starting lastsum just above sum makes the loop body run at least once.
            lastsum = sum + 0.00000001
            itmp2(0) = itmp(0)
            iter = 1
            stepsize = 1
            ' Hill-climbs upward one unit at a time, accepting a trial only after it scores
            ' better. Trace: n = 10 scores -50, 11 scores -49 and 12 scores -49.5, so the loop
            ' accepts 11, rejects 12 and stops with itmp at 11.
            Do While lastsum > sum
                If iter > 1 Then
                    sum = lastsum
                    itmp2.CopyTo(itmp)
                End If
                itmp2(0) = itmp2(0) + stepsize
                itmp2(1) = imean / itmp2(0)
                lastsum = xLOGLIK_Binomial(data, itmp2)
                iter = iter + 1
            Loop
            ' The downward search restarts from the best upward point, so the final point is the
            ' best reached in either direction.
            itmp.CopyTo(itmp2)
            iter = 1
            stepsize = -1
            lastsum = sum + 0.00000001
            Do While lastsum > sum
                If iter > 1 Then
                    sum = lastsum
                    itmp2.CopyTo(itmp)
                End If
                itmp2(0) = itmp2(0) + stepsize
                itmp2(1) = imean / itmp2(0)
                lastsum = xLOGLIK_Binomial(data, itmp2)
                iter = iter + 1
            Loop
            itmp.CopyTo(itmp2)
            ' The returned vector is a copy of the best point, with n an integer and p = mean / n.
            Return itmp2
        Else
            'not success
            ee = "NelderMead solver: " + optimizer2.Status.ToString
            ' Only the Nelder-Mead status is reported, because no BFGS run is made for this
            ' family.
            Return ee

        End If
    End Function

#End Region

#Region "NegativeBinomial"

    ''' <summary>
    ''' Applies the same folding and capping rules as the binomial log-likelihood, with the weight
    ''' multiplying each log term.
    ''' </summary>
    Function xLOGLIK_NegativeBinomial(data As Vector, parameters As Vector)
        Dim dSum, pdf As Double
        Dim weightmultiply As Double = 1

        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            weightmultiply = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            weightmultiply = 1.1
        End If
        ' For example, p = 2 gives a weight of 2.2, and the density is evaluated at p = 0.999.
        If parameters(1) > 1 Then
            weightmultiply = 1.1 * parameters(1)
            parameters(1) = 0.999
        End If

        Dim nCount As Integer = data.Length - 1

        ' The variable v is assigned the second parameter but is not read afterwards.
        Dim v As Double = parameters(1)

        dSum = 0
        For i = 0 To nCount
            ' An error value (e.g. #NUM! for fewer than one success) scores as a zero density.
            Dim density As Object = XLL.XLLContainer.sPDF_NegativeBinomial(data.Item(i), parameters(0), parameters(1))
            If Not TypeOf density Is Double OrElse density = 0 Then Return Single.MinValue
            pdf = density

            dSum = dSum + Math.Log(pdf) * weightmultiply
        Next
        Return dSum

    End Function

    Function xLOGLIKJACOBIAN_NegativeBinomial(data As Vector, parameters As Vector) As Vector
        ' The numerical gradient calls this log-likelihood at nearby points. Any point with p
        ' above 1 is evaluated at 0.999 with a larger weight, so the gradient there reflects the
        ' penalty and not the density.
        Dim objectivefunction As Func(Of Vector, Double) = Function(x) xLOGLIK_NegativeBinomial(data, x)
        Dim g As Vector
        Dim gradient As Func(Of Vector, Vector, Vector)
        gradient = FunctionMath.GetNumericalGradient(objectivefunction)
        g = gradient.Invoke(parameters, Nothing)
        Return g
    End Function

#End Region

#End Region

End Module
