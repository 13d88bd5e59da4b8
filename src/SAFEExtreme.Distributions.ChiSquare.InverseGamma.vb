' Fits probability distributions to a sample by maximum likelihood. The xLOGLIK_ functions add up
' the log-density of the data points under given parameters. They turn a zero density or a failed
' density call into the finite worst score Single.MinValue, and they evaluate restricted
' parameters that arrive negative at their absolute value with a 10% penalty. The xLOGLIKJACOBIAN_
' functions wrap a log-likelihood in a numerical gradient for BFGS. The xFIT_ functions start from
' sample statistics, a fixed point or a bracket, try one optimizer, fall back to a second when the
' first does not succeed, and return either the estimate or a string with both solver statuses.
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Algorithms
Imports Extreme.Mathematics.Optimization
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions


Partial Module SAFEExtreme

    ''' <summary>
    ''' Estimates one degrees-of-freedom value with one-dimensional Brent searches. The return type
    ''' is Object: a Double when either search converges, otherwise a status string, so callers must
    ''' test the type before using the result.
    ''' </summary>
    Function xFIT_ChiSquare(ByVal data As Vector)

        Dim myOptimizer As New BrentOptimizer()
        myOptimizer.ObjectiveFunction =
        Function(p)
            ' Non-positive degrees of freedom are never passed to the likelihood. The objective is
            ' a flat Single.MinValue there, the worst score.
            If p <= 0 Then
                Return Single.MinValue
            Else
                Return xLOGLIK_ChiSquare(data, p)
            End If
        End Function
        myOptimizer.ExtremumType = ExtremumType.Maximum

        ' The bracket search starts from the points 2 and 100. FindExtremum then refines the point
        ' inside the bracket found here.
        myOptimizer.FindBracket(2, 100)
        Dim myEstimate_1 = myOptimizer.FindExtremum()

        ' Only a converged first search is accepted. Any other status falls through to the second
        ' attempt.
        If myOptimizer.Status = IterativeAlgorithmStatus.Converged Then
            xFIT_ChiSquare = myEstimate_1
            Exit Function
        End If

        ' The fallback maximizes the negated xLOGLIK_ChiSquare2, so it seeks the smallest value of
        ' that function.
        Dim myOptimizer2 As New BrentOptimizer()
        myOptimizer2.ObjectiveFunction =
        Function(p)
            Return -xLOGLIK_ChiSquare2(data, p)
        End Function
        myOptimizer2.SolutionTest.AbsoluteTolerance = 0.001
        myOptimizer2.ExtremumType = ExtremumType.Maximum

        ' This bracket search starts from 0 and 1, a much smaller region than the first attempt,
        ' and the solution test above stops it at an absolute tolerance of 0.001.
        myOptimizer2.FindBracket(0, 1)
        Dim myEstimate_2 = myOptimizer2.FindExtremum()

        If myOptimizer2.Status = IterativeAlgorithmStatus.Converged Then
            xFIT_ChiSquare = myEstimate_2
            Exit Function
        End If

        Dim MyStatus As String
        ' Reached only when neither search converged. The two status names are concatenated into
        ' the string that becomes the return value.
        MyStatus = "Tentativa 1: " & myOptimizer.Status.ToString & "Tentativa 1: " & myOptimizer2.Status.ToString

        xFIT_ChiSquare = MyStatus

    End Function

    ''' <summary>
    ''' Reads two parameters from the first two elements of parameters and sums Math.Log of the
    ''' sPDF_Erlang density at each point. Empty data gives 0, because the loop never runs and the
    ''' penalty on a zero total is zero.
    ''' </summary>
    Public Function xLOGLIK_Erlang(ByVal data As Vector, ByVal parameters As Vector) As Double

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            ' A negative parameter is evaluated at its absolute value, and the total is then
            ' lowered by a tenth of its size, so a mirrored point scores below its positive twin
            ' and the search is pushed back to positive values.
            aux2 = 1.1
        End If
        ' The second parameter follows the same rule. Two negative values still cost only one
        ' tenth, because aux2 is assigned, not multiplied.
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            aux2 = 1.1
        End If

        For i As Integer = 0 To data.Length - 1
            ' A zero density would make Math.Log return negative infinity, and an exception from
            ' the density call is caught here. Either case ends the sum early with
            ' Single.MinValue, a finite value the optimizers can still compare.
            Try
                aux = XLLModule1.XLLContainer.sPDF_Erlang(data(i), parameters(0), parameters(1))
                If aux = 0 Then
                    xLOGLIK_Erlang = Single.MinValue
                    Exit Function
                End If
                soma = soma + Math.Log(aux)
            Catch
                xLOGLIK_Erlang = Single.MinValue
                Exit Function
            End Try
        Next

        ' Worked example: soma = -50 with a mirrored parameter gives -50 - 50 × 0.1 = -55.
        ' Math.Abs keeps the change downward even for a positive total, so 20 becomes 18.
        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_Erlang = soma

    End Function
    ''' <summary>
    ''' Supplies BFGS with the gradient of xLOGLIK_Erlang by numerical differentiation. Each
    ''' gradient therefore costs extra full log-likelihood evaluations, and it also sees the
    ''' Single.MinValue jumps and the mirroring penalty. Nothing is passed as the second argument,
    ''' and the returned vector is used as the gradient.
    ''' </summary>
    Public Function xLOGLIKJACOBIAN_Erlang(ByVal data As Vector, ByVal parameters As Vector) As Vector
        Dim gradient As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Erlang(data, x))
        xLOGLIKJACOBIAN_Erlang = gradient.Invoke(parameters, Nothing)
    End Function

    ''' <summary>
    ''' Fits the two Erlang parameters. The result is a Vector on success or a status string when
    ''' both solvers fail, and the Object return type leaves that check to the caller.
    ''' </summary>
    Function xFIT_Erlang(ByVal data As Vector)
        Dim mean = Enumerable.Average(CType(data, IEnumerable(Of Double)))
        Dim Modda = XLLModule1.XLLContainer.sMode(data.ToArray)
        ' Starting point by matching moments. With shape k and scale θ the mean is kθ and the mode
        ' is (k−1)θ, so mean − mode is θ and mean/θ is k. Example: mean 10 and mode 6 give θ = 4
        ' and k = 2.5. When the mean equals the mode, diff is 0 and Double division gives Infinity
        ' or NaN rather than an error.
        Dim diff As Double = mean - Modda

        Dim parKappa = mean / diff

        Dim initialGuess0 = Vector.Create(parKappa, diff)


        Dim bfgs As New Extreme.Mathematics.Optimization.QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        bfgs.ObjectiveFunction = Function(p) xLOGLIK_Erlang(data, p)
        ' The lambda ignores the gra argument the optimizer passes and returns a fresh vector from
        ' xLOGLIKJACOBIAN_Erlang.
        bfgs.FastGradientFunction = Function(param, gra) xLOGLIKJACOBIAN_Erlang(data, param)
        bfgs.InitialGuess = initialGuess0
        bfgs.ExtremumType = Optimization.ExtremumType.Maximum

        Dim estimate As Vector = bfgs.FindExtremum()

        ' BFGS is accepted only if it converged and its result differs from the starting point. A
        ' converged result equal to initialGuess0 counts as a stall and goes to Nelder-Mead. The
        ' And operator evaluates both sides.
        If bfgs.Status = IterativeAlgorithmStatus.Converged And estimate <> initialGuess0 Then
            xFIT_Erlang = estimate
            Exit Function
        Else
            ' Nelder-Mead uses only values of xLOGLIK_Erlang, with no gradient, and starts from
            ' the same initial guess as BFGS.
            Dim nm As New Extreme.Mathematics.Optimization.NelderMeadOptimizer

            nm.ObjectiveFunction = Function(p) xLOGLIK_Erlang(data, p)
            nm.InitialGuess = initialGuess0
            nm.ExtremumType = Optimization.ExtremumType.Maximum
            Dim estimateNM As Vector = nm.FindExtremum()

            If nm.Status = IterativeAlgorithmStatus.Converged Then
                xFIT_Erlang = estimateNM
                Exit Function
            Else
                Dim MyStatus As String
                ' Both solvers failed. Their statuses are concatenated into the returned string.
                MyStatus = "BFGS solver: " & bfgs.Status.ToString() & "NelderMead solver: " & nm.Status.ToString()

                xFIT_Erlang = MyStatus
            End If
        End If


    End Function
    ''' <summary>
    ''' Log-likelihood for the one-parameter exponential distribution, with the same mirroring,
    ''' zero-density and penalty rules as xLOGLIK_Erlang. Only the construction of
    ''' ExponentialDistribution is inside a Try; the density loop is not.
    ''' </summary>
    Public Function xLOGLIK_Exponential(ByVal data As Vector, ByVal parameters As Double) As Double

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters < 0 Then
            parameters = parameters * -1
            aux2 = 1.1
        End If

        Dim dist As ExponentialDistribution
        Try
            dist = New ExponentialDistribution(parameters)
        Catch ex As Exception
            xLOGLIK_Exponential = Single.MinValue
            Exit Function
        End Try

        For i As Integer = 0 To data.Length - 1
            aux = dist.ProbabilityDensityFunction(data(i))
            If aux = 0 Then
                xLOGLIK_Exponential = Single.MinValue
                Exit Function
            End If
            soma = soma + Math.Log(aux)
        Next

        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_Exponential = soma

    End Function

    ''' <summary>
    ''' Same scheme as xLOGLIK_Erlang, with both values passed to sPDF_F. It is declared without a
    ''' return type, so it returns an Object holding the Double sum or Single.MinValue.
    ''' </summary>
    Public Function xLOGLIK_F(ByVal data As Vector, ByVal parameters As Vector)

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters(0) < 0 Then
            parameters(0) = parameters(0) * -1
            aux2 = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            aux2 = 1.1
        End If

        For i As Integer = 0 To data.Length - 1
            Try
                aux = XLLModule1.XLLContainer.sPDF_F(data(i), parameters(0), parameters(1))
                If aux = 0 Then
                    xLOGLIK_F = Single.MinValue
                    Exit Function
                End If
                soma = soma + Math.Log(aux)
            Catch
                xLOGLIK_F = Single.MinValue
                Exit Function
            End Try
        Next

        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_F = soma

    End Function
    ''' <summary>
    ''' Numerical gradient of xLOGLIK_F for BFGS, built the same way as xLOGLIKJACOBIAN_Erlang.
    ''' </summary>
    Public Function xLOGLIKJACOBIAN_F(ByVal data As Vector, ByVal parameters As Vector) As Vector
        Dim gradient As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_F(data, x))
        xLOGLIKJACOBIAN_F = gradient.Invoke(parameters, Nothing)
    End Function

    Function xFIT_F(ByVal data As Vector)

        Dim mean = Enumerable.Average(CType(data, IEnumerable(Of Double)))
        ' Starting values by matching the mean and mode of an F distribution. Solving the mean
        ' d/(d−2) for d gives parTheta = 2m/(m−1). A mean at or below 1 makes parTheta infinite,
        ' zero or negative.
        Dim parTheta = (-2) * mean / (1 - mean)
        Dim ratio = parTheta / (parTheta + 2)
        Dim modda = XLLModule1.XLLContainer.sMode(data.ToArray)
        ' The mode is ((e−2)/e)·ratio with ratio = d/(d+2), so e = 2·ratio/(ratio − mode).
        ' Example: mean 1.5 gives parTheta 6 and ratio 0.75, and mode 0.5 then gives parEta 6.
        Dim parEta = (-2) * ratio / (modda - ratio)

        Dim initialGuess0 = Vector.Create(parEta, parTheta)


        Dim bfgs As New Extreme.Mathematics.Optimization.QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        bfgs.ObjectiveFunction = Function(p) xLOGLIK_F(data, p)
        bfgs.FastGradientFunction = Function(param, gra) xLOGLIKJACOBIAN_F(data, param)
        bfgs.InitialGuess = initialGuess0
        bfgs.ExtremumType = Optimization.ExtremumType.Maximum

        Dim estimate As Vector = bfgs.FindExtremum()

        ' Same acceptance rule as xFIT_Erlang: the result must converge and move away from the
        ' start, otherwise Nelder-Mead runs from the same point.
        If bfgs.Status = IterativeAlgorithmStatus.Converged And estimate <> initialGuess0 Then
            xFIT_F = estimate
            Exit Function
        Else
            Dim nm As New Extreme.Mathematics.Optimization.NelderMeadOptimizer

            nm.ObjectiveFunction = Function(p) xLOGLIK_F(data, p)
            nm.InitialGuess = initialGuess0
            nm.ExtremumType = Optimization.ExtremumType.Maximum
            Dim estimateNM As Vector = nm.FindExtremum()

            If nm.Status = IterativeAlgorithmStatus.Converged Then
                xFIT_F = estimateNM
                Exit Function
            Else
                Dim MyStatus As String
                MyStatus = "BFGS solver: " & bfgs.Status.ToString() & "NelderMead solver: " & nm.Status.ToString()

                xFIT_F = MyStatus
            End If
        End If
    End Function

    ''' <summary>
    ''' Only parameters(1) is mirrored and penalized. parameters(0) reaches sPDF_Laplace with any
    ''' sign.
    ''' </summary>
    Public Function xLOGLIK_Laplace(ByVal data As Vector, ByVal parameters As Vector)

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            aux2 = 1.1
        End If

        For i As Integer = 0 To data.Length - 1
            Try
                aux = XLLModule1.XLLContainer.sPDF_Laplace(data(i), parameters(0), parameters(1))
                If aux = 0 Then
                    xLOGLIK_Laplace = Single.MinValue
                    Exit Function
                End If
                soma = soma + Math.Log(aux)
            Catch
                xLOGLIK_Laplace = Single.MinValue
                Exit Function
            End Try
        Next

        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_Laplace = soma

    End Function
    Public Function xLOGLIKJACOBIAN_Laplace(ByVal data As Vector, ByVal parameters As Vector) As Vector
        Dim gradient As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Laplace(data, x))
        xLOGLIKJACOBIAN_Laplace = gradient.Invoke(parameters, Nothing)
    End Function

    Function xFIT_Laplace(ByVal data As Vector)

        Dim meanL = Enumerable.Average(CType(data, IEnumerable(Of Double)))
        ' Starting values are the sample mean and the population standard deviation divided by √2,
        ' since a Laplace scale b has variance 2b². Example: a standard deviation of 2 gives b ≈
        ' 1.414.
        Dim sdL = Stats.PopulationStandardDeviation(data) / Math.Sqrt(2)
        Dim initialGuess0 = Vector.Create(meanL, sdL)


        Dim bfgs As New Extreme.Mathematics.Optimization.QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        bfgs.ObjectiveFunction = Function(p) xLOGLIK_Laplace(data, p)
        bfgs.FastGradientFunction = Function(param, gra) xLOGLIKJACOBIAN_Laplace(data, param)
        bfgs.InitialGuess = initialGuess0
        bfgs.ExtremumType = Optimization.ExtremumType.Maximum

        Dim estimate As Vector = bfgs.FindExtremum()

        ' A converged BFGS result equal to the mean-and-scale start is rejected in favour of
        ' Nelder-Mead.
        If bfgs.Status = IterativeAlgorithmStatus.Converged And estimate <> initialGuess0 Then
            xFIT_Laplace = estimate
            Exit Function
        Else
            Dim nm As New Extreme.Mathematics.Optimization.NelderMeadOptimizer

            nm.ObjectiveFunction = Function(p) xLOGLIK_Laplace(data, p)
            nm.InitialGuess = initialGuess0
            nm.ExtremumType = Optimization.ExtremumType.Maximum
            Dim estimateNM As Vector = nm.FindExtremum()

            If nm.Status = IterativeAlgorithmStatus.Converged Then
                xFIT_Laplace = estimateNM
                Exit Function
            Else
                Dim MyStatus As String
                MyStatus = "BFGS solver: " & bfgs.Status.ToString() & "NelderMead solver: " & nm.Status.ToString()

                xFIT_Laplace = MyStatus
            End If
        End If
    End Function
    ''' <summary>
    ''' As in xLOGLIK_Laplace, only the second parameter is mirrored and the first may take any
    ''' sign.
    ''' </summary>
    Public Function xLOGLIK_Logistic(ByVal data As Vector, ByVal parameters As Vector)

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters(1) < 0 Then
            parameters(1) = parameters(1) * -1
            aux2 = 1.1
        End If

        For i As Integer = 0 To data.Length - 1
            Try
                aux = XLLModule1.XLLContainer.sPDF_Logistic(data(i), parameters(0), parameters(1))
                If aux = 0 Then
                    xLOGLIK_Logistic = Single.MinValue
                    Exit Function
                End If
                soma = soma + Math.Log(aux)
            Catch
                xLOGLIK_Logistic = Single.MinValue
                Exit Function
            End Try
        Next

        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_Logistic = soma

    End Function
    Public Function xLOGLIKJACOBIAN_Logistic(ByVal data As Vector, ByVal parameters As Vector) As Vector
        Dim gradient As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_Logistic(data, x))
        xLOGLIKJACOBIAN_Logistic = gradient.Invoke(parameters, Nothing)
    End Function

    Function xFIT_Logistic(ByVal data As Vector)

        Dim meanLog = Enumerable.Average(CType(data, IEnumerable(Of Double)))
        ' A logistic variance is s²π²/3, so s = sd·√3/π. Example: a standard deviation of 1.814
        ' gives s ≈ 1.0.
        Dim sdLog = Stats.PopulationStandardDeviation(data) * Math.Sqrt(3) / Math.PI
        Dim initialGuess0 = Vector.Create(meanLog, sdLog)


        Dim bfgs As New Extreme.Mathematics.Optimization.QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        bfgs.ObjectiveFunction = Function(p) xLOGLIK_Logistic(data, p)
        bfgs.FastGradientFunction = Function(param, gra) xLOGLIKJACOBIAN_Logistic(data, param)
        bfgs.InitialGuess = initialGuess0
        bfgs.ExtremumType = Optimization.ExtremumType.Maximum

        Dim estimate As Vector = bfgs.FindExtremum()

        If bfgs.Status = IterativeAlgorithmStatus.Converged And estimate <> initialGuess0 Then
            xFIT_Logistic = estimate
            Exit Function
        Else
            Dim nm As New Extreme.Mathematics.Optimization.NelderMeadOptimizer

            nm.ObjectiveFunction = Function(p) xLOGLIK_Logistic(data, p)
            nm.InitialGuess = initialGuess0
            nm.ExtremumType = Optimization.ExtremumType.Maximum
            Dim estimateNM As Vector = nm.FindExtremum()

            If nm.Status = IterativeAlgorithmStatus.Converged Then
                xFIT_Logistic = estimateNM
                Exit Function
            Else
                Dim MyStatus As String
                MyStatus = "BFGS solver: " & bfgs.Status.ToString() & "NelderMead solver: " & nm.Status.ToString()

                xFIT_Logistic = MyStatus
            End If
        End If
    End Function

    ''' <summary>
    ''' Only parameters(0) is mirrored and penalized. parameters(1) goes to sPDF_InversePareto
    ''' unchanged, so a negative second value is handled only by the density call and the Try block.
    ''' </summary>
    Public Function xLOGLIK_InversePareto(ByVal data As Vector, ByVal parameters As Vector)

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters(0) < 0 Then
            ' A negative shape is evaluated at its absolute value. Example: -0.4 becomes 0.4.
            parameters(0) = -parameters(0)
            aux2 = 1.1
        End If

        For i As Integer = 0 To data.Length - 1
            Try
                aux = XLLModule1.XLLContainer.sPDF_InversePareto(data(i), parameters(0), parameters(1))
                If aux = 0 Then
                    xLOGLIK_InversePareto = Single.MinValue
                    Exit Function
                End If
                soma = soma + Math.Log(aux)
            Catch
                xLOGLIK_InversePareto = Single.MinValue
                Exit Function
            End Try
        Next

        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_InversePareto = soma

    End Function
    Public Function xLOGLIKJACOBIAN_InversePareto(ByVal data As Vector, ByVal parameters As Vector) As Vector
        Dim gradient As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(x) xLOGLIK_InversePareto(data, x))
        xLOGLIKJACOBIAN_InversePareto = gradient.Invoke(parameters, Nothing)
    End Function

    Function xFIT_InversePareto(ByVal data As Vector)

        ' The starting point is the fixed pair (2, 2), whatever the data. A BFGS run that ends
        ' exactly there is treated as a stall, and Nelder-Mead takes over.
        Dim initialGuess0 = Vector.Create(2.0, 2.0)

        Dim bfgs As New Extreme.Mathematics.Optimization.QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)

        bfgs.ObjectiveFunction = Function(p) xLOGLIK_InversePareto(data, p)
        bfgs.FastGradientFunction = Function(param, gra) xLOGLIKJACOBIAN_InversePareto(data, param)
        bfgs.InitialGuess = initialGuess0
        bfgs.ExtremumType = Optimization.ExtremumType.Maximum

        Dim estimate As Vector = bfgs.FindExtremum()

        ' Same acceptance rule as the other two-parameter fits.
        If bfgs.Status = IterativeAlgorithmStatus.Converged And estimate <> initialGuess0 Then
            xFIT_InversePareto = estimate
            Exit Function
        Else
            Dim nm As New Extreme.Mathematics.Optimization.NelderMeadOptimizer

            nm.ObjectiveFunction = Function(p) xLOGLIK_InversePareto(data, p)
            nm.InitialGuess = initialGuess0
            nm.ExtremumType = Optimization.ExtremumType.Maximum
            Dim estimateNM As Vector = nm.FindExtremum()

            If nm.Status = IterativeAlgorithmStatus.Converged Then
                xFIT_InversePareto = estimateNM
                Exit Function
            Else
                Dim MyStatus As String
                MyStatus = "BFGS solver: " & bfgs.Status.ToString() & "NelderMead solver: " & nm.Status.ToString()

                xFIT_InversePareto = MyStatus
            End If
        End If
    End Function

    ''' <summary>
    ''' Both parameters are mirrored like in xLOGLIK_Erlang, and one or two negative values cost the
    ''' same single 10% reduction. The Object return holds either the sum or Single.MinValue.
    ''' </summary>
    Public Function xLOGLIK_InverseGamma(ByVal data As Vector, ByVal parameters As Vector)

        Dim aux2 As Double = 1
        Dim soma As Double = 0
        Dim aux As Double

        If parameters(0) < 0 Then
            parameters(0) = -parameters(0)
            aux2 = 1.1
        End If
        If parameters(1) < 0 Then
            parameters(1) = -parameters(1)
            aux2 = 1.1
        End If

        For i As Integer = 0 To data.Length - 1
            Try
                aux = XLLModule1.XLLContainer.sPDF_InverseGamma(data(i), parameters(0), parameters(1))
                If aux = 0 Then
                    xLOGLIK_InverseGamma = Single.MinValue
                    Exit Function
                End If
                soma = soma + Math.Log(aux)
            Catch
                xLOGLIK_InverseGamma = Single.MinValue
                Exit Function
            End Try
        Next

        ' Example: a total of -200 with a mirrored value becomes -220, and a total of 0 stays 0.
        If aux2 <> 1 Then soma -= Math.Abs(soma) * (aux2 - 1)
        xLOGLIK_InverseGamma = soma

    End Function

End Module
