Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.Curves
Imports Extreme.Mathematics.Graphs
Imports Extreme.Mathematics.Calculus
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Mathematics.SpecialFunctions
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.Multivariate
Imports Extreme.Statistics.Time
Imports Extreme.DataAnalysis
Imports Extreme
Imports Excel = Microsoft.Office.Interop.Excel
Partial Module SAFEExtreme

#Region "Gamma Fit Function"

#Region "Gamma Distr"
    ''' <summary>
    ''' Fits Gamma parameters to data by maximizing xLOGLIK_Gamma. There is no As clause, so the
    ''' result is Object: a Vector of parameters, or a String with both solver statuses when neither
    ''' search converges. Callers must check which type came back.
    ''' </summary>
    Function xFIT_Gamma(data As Extreme.Mathematics.Vector)
        ' Gamma by MLE
        '
        ' Just an idea: 
        ' we pass this function a vector of data (example: the annual maxima series)
        ' and the following function fits a Gamma's parameters using MLE
        Dim result As Vector
        Dim fail As Vector

        Dim amean As Double = data.Average
        Dim amode As Double = XLLModule1.XLLContainer.sMode(data.ToArray)
        ' If the mean equals the mode, adiff is 0 and the beta line below divides by zero. That
        ' gives Infinity, or NaN when the variance is also 0, and gamma then becomes NaN.
        Dim adiff As Double = amean - amode

        Dim variance As Double = Extreme.Statistics.Stats.PopulationVariance(data)

        ' Burr formulas are used here to initialize Gamma parameters
        ' this seems to work
        Dim initParameters_beta As Double = variance / adiff ^ 2
        ' With mean 12, mode 10 and variance 8: adiff is 2, beta is 8 / 4 = 2 and gamma is 12 - 2
        ' * 2 = 8. The start vector holds, in order, beta, adiff and gamma, so here it is {2, 2,
        ' 8}.
        Dim initParameters_gamma As Double = amean - adiff * initParameters_beta


        ' Gamma initial parameters
        Dim parametersIniVec As Vector = Vector.Create(New [Double]() {initParameters_beta, adiff, initParameters_gamma})

        ' BFGS solver
        Dim solver As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)

        ' Set objective function
        solver.ObjectiveFunction = Function(vector) xLOGLIK_Gamma(data, vector)

        ' Use numerical gradient for speed
        solver.FastGradientFunction = Function(vector, gradient) xLOGLIKJACOBIAN_Gamma(data, vector)

        ' Set initial parameters
        solver.InitialGuess = parametersIniVec

        ' Search maximum
        solver.ExtremumType = ExtremumType.Maximum

        ' Convergence alone is not accepted. The result must also differ from parametersIniVec
        ' under the Vector <> operator, or the simplex search runs.
        result = solver.FindExtremum()

        ' Were we successful?
        If solver.Status = AlgorithmStatus.ConvergedToSolution And result <> parametersIniVec Then
            Return result
        End If

        ' If bfgs failed, then we use simplex search
        Dim sSearch As New NelderMeadOptimizer()

        ' Set objective function
        sSearch.ObjectiveFunction = Function(vector) xLOGLIK_Gamma(data, vector)

        ' Set initial parameters
        sSearch.InitialGuess = parametersIniVec

        ' Search maximum
        sSearch.ExtremumType = ExtremumType.Maximum

        ' The simplex search restarts from the same initial guess, not from the BFGS result.
        fail = sSearch.FindExtremum()

        ' Were we successful?
        If sSearch.Status = AlgorithmStatus.ConvergedToSolution Then Return fail
        ' The "" adds nothing, so the two statuses run together as "BFGS solver:
        ' <status>NelderMead solver: <status>".
        Dim xfailure As String = "BFGS solver: " & solver.Status.ToString & "" & "NelderMead solver: " & sSearch.Status.ToString
        Return xfailure

    End Function
#End Region

#Region "Log-Likelihood Gamma"


#End Region

#End Region

#Region "Burr Type XII Fit Function"

#Region "Burr Distr"
    ''' <summary>
    ''' Returns the sum of log Burr densities over data, for the optimizers to maximize. There is no
    ''' As clause, so the result is Object, and the solver lambdas rely on implicit conversion to
    ''' Double.
    ''' </summary>
    Function xLOGLIK_Burr(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector)

        ' This is a good BURR lokelihood function

        Dim theScale As Double
        Dim lik As Double
        ' This is the upper bound of an inclusive loop, so every element is summed. Empty data
        ' gives -1, the loop never runs and the result is 0.
        Dim n As Integer = data.Length - 1
        Dim coeff As Double

        coeff = 1
        ' Negative parameters are written back as their absolute values into the vector passed in,
        ' and the sum is then lowered by a tenth of its size, for example -50 becomes -55 and 50
        ' becomes 45, so a mirrored point scores below its positive twin.
        If (parameters(0) < 0) Then
            parameters(0) = parameters(0) * -1
            coeff = 1.1
        End If
        If (parameters(1) < 0) Then
            parameters(1) = parameters(1) * -1
            coeff = 1.1
        End If
        If (parameters(2) < 0) Then
            parameters(2) = parameters(2) * -1
            coeff = 1.1
        End If

        lik = 0
        ' Return value
        Try
            ' Log likelihood is just the sum of log pdf
            For i = 0 To n
                theScale = XLLModule1.XLLContainer.sPDF_Burr(data(i), parameters(0), parameters(1), parameters(2))
                ' A zero density would make Math.Log return negative infinity. The finite
                ' Single.MinValue, about -3.4e38, is returned instead, so the maximizer sees a
                ' very poor but finite value.
                If (theScale = 0) Then
                    Return Single.MinValue
                End If
                lik += Math.Log(theScale)
            Next
        Catch
            Return Single.MinValue
        End Try
        If coeff <> 1 Then lik -= Math.Abs(lik) * (coeff - 1)
        Return lik

    End Function

    ''' <summary>
    ''' Numerical gradient of xLOGLIK_Burr at parameters. Each evaluation runs the log-likelihood,
    ''' so the sign flips and the 1.1 scaling also apply at the perturbed points.
    ''' </summary>
    Function xLOGLIKJACOBIAN_Burr(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        ' [xLOGLIK_burr] Function to compute numerical derivative of objective function for numerical optimization
        Dim result As Extreme.Mathematics.Vector
        Dim df As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(vector) xLOGLIK_Burr(data, vector))
        ' No output vector is supplied. The returned vector is what the solver receives, and the
        ' gradient argument of the FastGradientFunction lambda is never used.
        result = df.Invoke(parameters, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Same flow as xFIT_Gamma: BFGS first, then Nelder-Mead, returning a Vector or a status
    ''' String. The start {10, 10, 2} is fixed and does not depend on data.
    ''' </summary>
    Function xFIT_Burr(data As Extreme.Mathematics.Vector)

        ' No methods in the framework to fit a Burr distribution, it seems. 
        ' Maybe because they have been already implemented with the CDF (ie. straightforward Y~X regression)
        ' Anyway, here we overcome the problem by fitting the pdf (using MLE, of course)
        Dim result, fail As Extreme.Mathematics.Vector

        ' Burr initial parameters
        Dim parametersIniVec As Vector = Vector.Create(New [Double]() {10, 10, 2})

        ' BFGS solver
        Dim solver As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)

        ' Set objective function
        solver.ObjectiveFunction = Function(vector) xLOGLIK_Burr(data, vector)

        ' Use numerical gradient for speed
        solver.FastGradientFunction = Function(vector, gradient) xLOGLIKJACOBIAN_Burr(data, vector)

        ' Set initial parameters
        solver.InitialGuess = parametersIniVec

        ' Search maximum
        solver.ExtremumType = ExtremumType.Maximum

        ' Convergence alone is not accepted. The result must also differ from parametersIniVec
        ' under the Vector <> operator, or the simplex search runs.
        result = solver.FindExtremum()

        ' Were we successful?
        If solver.Status = AlgorithmStatus.ConvergedToSolution And result <> parametersIniVec Then
            Return result
        End If

        ' If bfgs failed, then we use simplex search
        Dim sSearch As New NelderMeadOptimizer()

        ' Set objective function
        sSearch.ObjectiveFunction = Function(vector) xLOGLIK_Burr(data, vector)

        ' Set initial parameters
        sSearch.InitialGuess = parametersIniVec

        ' Search maximum
        sSearch.ExtremumType = ExtremumType.Maximum

        ' The simplex search restarts from the same initial guess, not from the BFGS result.
        fail = sSearch.FindExtremum()

        ' Were we successful?
        If sSearch.Status = AlgorithmStatus.ConvergedToSolution Then Return fail
        ' The two statuses are joined with no separator between them.
        Dim xfailure As String = "BFGS solver: " & solver.Status.ToString & "" & "NelderMead solver: " & sSearch.Status.ToString
        Return xfailure

    End Function
#End Region

#Region "Burr Log-Likelihood"


#End Region

#End Region

#Region "Inv. Burr Fit Function"


#Region "INV Burr Distr"

    ''' <summary>
    ''' Same scheme as xLOGLIK_Burr. All three parameters are sign checked and written back, the sum
    ''' is lowered by a tenth of its size after any flip, Single.MinValue is returned for a zero
    ''' density or an exception, and empty data gives 0.
    ''' </summary>
    Function xLOGLIK_InverseBurr(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector)

        ' This is a good InverseBurr lokelihood function
        ' InverseBurr distribution is bugged

        Dim theScale As Double
        Dim lik As Double
        Dim n As Integer = data.Length - 1
        Dim coeff As Double

        coeff = 1
        If (parameters(0) < 0) Then
            parameters(0) = parameters(0) * -1
            coeff = 1.1
        End If
        If (parameters(1) < 0) Then
            parameters(1) = parameters(1) * -1
            coeff = 1.1
        End If
        If (parameters(2) < 0) Then
            parameters(2) = parameters(2) * -1
            coeff = 1.1
        End If

        lik = 0
        ' Return value
        Try
            ' Log likelihood is just the sum of log pdf
            For i = 0 To n
                theScale = XLLModule1.XLLContainer.sPDF_InverseBurr(data(i), parameters(0), parameters(1), parameters(2))
                If (theScale = 0) Then
                    Return Single.MinValue
                End If
                lik += Math.Log(theScale)
            Next
        Catch
            Return Single.MinValue
        End Try
        If coeff <> 1 Then lik -= Math.Abs(lik) * (coeff - 1)
        Return lik

    End Function

    ''' <summary>
    ''' Numerical gradient of xLOGLIK_InverseBurr. The gradient argument of the solver lambda is not
    ''' used.
    ''' </summary>
    Function xLOGLIKJACOBIAN_InverseBurr(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        ' [xLOGLIK_InverseBurr] Function to compute numerical derivative of objective function for numerical optimization
        Dim result As Extreme.Mathematics.Vector
        Dim df As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(vector) xLOGLIK_InverseBurr(data, vector))
        result = df.Invoke(parameters, Nothing)

        Return result
    End Function

    ''' <summary>
    ''' Same flow and fixed start {10, 10, 2} as xFIT_Burr. Returns a Vector or a status String.
    ''' </summary>
    Function xFIT_InverseBurr(data As Extreme.Mathematics.Vector)

        ' No methods in the framework to fit a Burr distribution, it seems. 
        ' Maybe because they have been already implemented with the CDF (ie. straightforward Y~X regression)
        ' Anyway, here we overcome the problem by fitting the pdf (using MLE, of course)
        Dim result, fail As Extreme.Mathematics.Vector

        ' Burr initial parameters
        Dim parametersIniVec As Vector = Vector.Create(New [Double]() {10, 10, 2})

        ' BFGS solver
        Dim solver As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)

        ' Set objective function
        solver.ObjectiveFunction = Function(vector) xLOGLIK_InverseBurr(data, vector)

        ' Use numerical gradient for speed
        solver.FastGradientFunction = Function(vector, gradient) xLOGLIKJACOBIAN_InverseBurr(data, vector)

        ' Set initial parameters
        solver.InitialGuess = parametersIniVec

        ' Search maximum
        solver.ExtremumType = ExtremumType.Maximum

        result = solver.FindExtremum()

        ' Were we successful?
        If solver.Status = AlgorithmStatus.ConvergedToSolution And result <> parametersIniVec Then
            Return result
        End If

        ' If bfgs failed, then we use simplex search
        Dim sSearch As New NelderMeadOptimizer()

        ' Set objective function
        sSearch.ObjectiveFunction = Function(vector) xLOGLIK_InverseBurr(data, vector)

        ' Set initial parameters
        sSearch.InitialGuess = parametersIniVec

        ' Search maximum
        sSearch.ExtremumType = ExtremumType.Maximum

        fail = sSearch.FindExtremum()

        ' Were we successful?
        If sSearch.Status = AlgorithmStatus.ConvergedToSolution Then Return fail
        Dim xfailure As String = "BFGS solver: " & solver.Status.ToString & "" & "NelderMead solver: " & sSearch.Status.ToString
        Return xfailure

    End Function

#End Region

#Region "INVBURR Log-Likelihood"


#End Region

#End Region

#Region "LogLogistic Fit Function"


#Region "LogLogistic Distr"
    Function xLOGLIK_LogLogistic(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector)

        Dim theScale As Double
        Dim lik As Double
        Dim n As Integer = data.Length - 1
        Dim coeff As Double
        coeff = 1
        ' Only the first two parameters get the sign check and can trigger the 1.1 scaling.
        ' parameters(2) reaches sPDF_LogLogistic as given.
        If (parameters(0) < 0) Then
            parameters(0) = parameters(0) * -1
            coeff = 1.1
        End If
        If (parameters(1) < 0) Then
            parameters(1) = parameters(1) * -1
            coeff = 1.1
        End If

        lik = 0
        ' Return value
        Try
            ' Log likelihood is just the sum of log pdf
            For i = 0 To n
                theScale = XLLModule1.XLLContainer.sPDF_LogLogistic(data(i), parameters(0), parameters(1), parameters(2))
                If (theScale = 0) Then
                    Return Single.MinValue
                End If
                lik += Math.Log(theScale)
            Next
        Catch
            Return Single.MinValue
        End Try
        If coeff <> 1 Then lik -= Math.Abs(lik) * (coeff - 1)
        Return lik

    End Function

    Function xLOGLIKJACOBIAN_LogLogistic(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        ' [xLOGLIK_LogLogistic] Function to compute numerical derivative of objective function for numerical optimization
        Dim result As Extreme.Mathematics.Vector
        Dim df As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(vector) xLOGLIK_LogLogistic(data, vector))
        result = df.Invoke(parameters, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Returns a Vector of fitted parameters, or a String with both solver statuses.
    ''' </summary>
    Function xFIT_LogLogistic(data As Extreme.Mathematics.Vector)

        Dim result, fail As Extreme.Mathematics.Vector

        ' LogLogistic initial parameters
        Dim vMedian As Double = Stats.Median(data.ToArray)
        ' The start is derived from the median. A median of 30 gives {10, 15, 15}. A median of 1
        ' gives {10, 1, 0.5}, because Math.Max keeps the second entry at 1 or more.
        Dim parametersIniVec As Vector = Vector.Create(New [Double]() {10, (Math.Max(vMedian, 2)) / 2, vMedian / 2})

        ' BFGS solver
        Dim solver As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)

        ' Set objective function
        solver.ObjectiveFunction = Function(vector) xLOGLIK_LogLogistic(data, vector)

        ' Use numerical gradient for speed
        solver.FastGradientFunction = Function(vector, gradient) xLOGLIKJACOBIAN_LogLogistic(data, vector)

        ' Set initial parameters
        solver.InitialGuess = parametersIniVec

        ' Search maximum
        solver.ExtremumType = ExtremumType.Maximum

        result = solver.FindExtremum()

        ' Were we successful?
        If solver.Status = AlgorithmStatus.ConvergedToSolution And result <> parametersIniVec Then
            Return result
        End If

        ' If bfgs failed, then we use simplex search
        Dim sSearch As New NelderMeadOptimizer()

        ' Set objective function
        sSearch.ObjectiveFunction = Function(vector) xLOGLIK_LogLogistic(data, vector)

        ' Set initial parameters
        sSearch.InitialGuess = parametersIniVec

        ' Search maximum
        sSearch.ExtremumType = ExtremumType.Maximum

        fail = sSearch.FindExtremum()

        ' Were we successful?
        If sSearch.Status = AlgorithmStatus.ConvergedToSolution Then Return fail
        Dim xfailure As String = "BFGS solver: " & solver.Status.ToString & "" & "NelderMead solver: " & sSearch.Status.ToString
        Return xfailure

    End Function
#End Region

#Region "LogLogistic Log-Likelihood"


#End Region

#End Region

#Region "Paralogistic Fit Function"


#Region "Paralogistic Distr"
    ''' <summary>
    ''' Same scheme as xLOGLIK_Burr, with all three parameters sign checked and written back before
    ''' sPDF_Paralogistic is called.
    ''' </summary>
    Function xLOGLIK_Paralogistic(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector)

        Dim theScale As Double
        Dim lik As Double
        Dim n As Integer = data.Length - 1
        Dim coeff As Double
        coeff = 1
        If (parameters(0) < 0) Then
            parameters(0) = parameters(0) * -1
            coeff = 1.1
        End If
        If (parameters(1) < 0) Then
            parameters(1) = parameters(1) * -1
            coeff = 1.1
        End If
        If (parameters(2) < 0) Then
            parameters(2) = parameters(2) * -1
            coeff = 1.1
        End If

        lik = 0
        ' Return value
        Try
            ' Log likelihood is just the sum of log pdf
            For i = 0 To n
                theScale = XLLModule1.XLLContainer.sPDF_Paralogistic(data(i), parameters(0), parameters(1), parameters(2))
                If (theScale = 0) Then
                    Return Single.MinValue
                End If
                lik += Math.Log(theScale)
            Next
        Catch
            Return Single.MinValue
        End Try
        If coeff <> 1 Then lik -= Math.Abs(lik) * (coeff - 1)
        Return lik

    End Function

    Function xLOGLIKJACOBIAN_Paralogistic(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        ' [xLOGLIK_Paralogistic] Function to compute numerical derivative of objective function for numerical optimization
        Dim result As Extreme.Mathematics.Vector
        Dim df As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(vector) xLOGLIK_Paralogistic(data, vector))
        result = df.Invoke(parameters, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Same flow and fixed start {10, 10, 2} as xFIT_Burr. Returns a Vector or a status String.
    ''' </summary>
    Function xFIT_Paralogistic(data As Extreme.Mathematics.Vector)

        Dim result, fail As Extreme.Mathematics.Vector

        ' Paralogistic initial parameters
        Dim parametersIniVec As Vector = Vector.Create(New [Double]() {10, 10, 2})

        ' BFGS solver
        Dim solver As New QuasiNewtonOptimizer(QuasiNewtonMethod.Bfgs)

        ' Set objective function
        solver.ObjectiveFunction = Function(vector) xLOGLIK_Paralogistic(data, vector)

        ' Use numerical gradient for speed
        solver.FastGradientFunction = Function(vector, gradient) xLOGLIKJACOBIAN_Paralogistic(data, vector)

        ' Set initial parameters
        solver.InitialGuess = parametersIniVec

        ' Search maximum
        solver.ExtremumType = ExtremumType.Maximum

        result = solver.FindExtremum()

        ' Were we successful?
        If solver.Status = AlgorithmStatus.ConvergedToSolution And result <> parametersIniVec Then
            Return result
        End If

        ' If bfgs failed, then we use simplex search
        Dim sSearch As New NelderMeadOptimizer()

        ' Set objective function
        sSearch.ObjectiveFunction = Function(vector) xLOGLIK_Paralogistic(data, vector)

        ' Set initial parameters
        sSearch.InitialGuess = parametersIniVec

        ' Search maximum
        sSearch.ExtremumType = ExtremumType.Maximum

        fail = sSearch.FindExtremum()

        ' Were we successful?
        If sSearch.Status = AlgorithmStatus.ConvergedToSolution Then Return fail
        Dim xfailure As String = "BFGS solver: " & solver.Status.ToString & "" & "NelderMead solver: " & sSearch.Status.ToString
        Return xfailure

    End Function
#End Region

#Region "Paralogistic Log-Likelihood"


#End Region

#End Region

#Region "Weibull Fit Function"


#Region "Weibull Distr"
    Function xLOGLIK_Weibull(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector)

        Dim theScale As Double
        Dim lik As Double
        Dim n As Integer = data.Length - 1
        Dim coeff As Double

        coeff = 1
        ' Only the first two parameters get the sign check and can trigger the 1.1 scaling.
        ' parameters(2) reaches sPDF_Weibull as given.
        If (parameters(0) < 0) Then
            parameters(0) = parameters(0) * -1
            coeff = 1.1
        End If
        If (parameters(1) < 0) Then
            parameters(1) = parameters(1) * -1
            coeff = 1.1
        End If

        lik = 0
        ' Return value
        Try
            ' Log likelihood is just the sum of log pdf
            For i = 0 To n
                theScale = XLLModule1.XLLContainer.sPDF_Weibull(data(i), parameters(0), parameters(1), parameters(2))
                If (theScale = 0) Then
                    Return Single.MinValue
                End If
                lik += Math.Log(theScale)
            Next
        Catch
            Return Single.MinValue
        End Try
        If coeff <> 1 Then lik -= Math.Abs(lik) * (coeff - 1)
        Return lik

    End Function

    Function xLOGLIKJACOBIAN_Weibull(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        ' [xLOGLIK_Weibull] Function to compute numerical derivative of objective function for numerical optimization
        Dim result As Extreme.Mathematics.Vector
        Dim df As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(vector) xLOGLIK_Weibull(data, vector))
        result = df.Invoke(parameters, Nothing)
        Return result
    End Function

    ''' <summary>
    ''' Only Nelder-Mead is used here, with no BFGS step and no gradient. The start {5, 7, 8} is
    ''' fixed and does not depend on data.
    ''' </summary>
    Function xFIT_Weibull(data As Extreme.Mathematics.Vector)

        Dim result As Extreme.Mathematics.Vector
        Dim fail As String

        Dim vMedian As Double = Stats.Median(data.ToArray)


        ' Weibull initial scale, shape and threshold parameters
        Dim parametersIniVec As Extreme.Mathematics.Vector = Vector.Create(New [Double]() {5, 7, 8})

        Dim solver As New NelderMeadOptimizer()
        ' Set objective function
        solver.ObjectiveFunction = Function(vector) xLOGLIK_Weibull(data, vector)
        ' Set initial parameters
        solver.InitialGuess = parametersIniVec
        ' set convergence test
        solver.SolutionTest.AbsoluteTolerance = 0.001
        ' The search is set to an absolute tolerance of 0.001 on the solution and a minimum of 200
        ' iterations.
        solver.MinIterations = 200
        ' Search maximum
        solver.ExtremumType = ExtremumType.Maximum
        result = solver.FindExtremum()
        ' Were we successful?
        If solver.Status = AlgorithmStatus.ConvergedToSolution Then Return result
        ' On failure only the simplex status is reported, as a String.
        fail = "NelderMead solver: " & solver.Status.ToString
        Return fail

    End Function
#End Region

#Region "Weibull Log-Likelihood"


#End Region

#End Region

#Region "Transformed Gamma Distribution"
    ''' <summary>
    ''' Same scheme as xLOGLIK_Burr. All three parameters are sign checked and written back, the sum
    ''' is lowered by a tenth of its size after any flip, and Single.MinValue is returned for a zero
    ''' density or an exception.
    ''' </summary>
    Function xLOGLIK_TransformedGamma(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector)
        Dim theScale As Double
        Dim lik As Double
        Dim n As Integer = data.Length - 1
        Dim coeff As Double

        coeff = 1
        If (parameters(0) < 0) Then
            parameters(0) = parameters(0) * -1
            coeff = 1.1
        End If
        If (parameters(1) < 0) Then
            parameters(1) = parameters(1) * -1
            coeff = 1.1
        End If
        If (parameters(2) < 0) Then
            parameters(2) = parameters(2) * -1
            coeff = 1.1
        End If

        lik = 0
        ' Return value
        Try
            ' Log likelihood is just the sum of log pdf
            For i = 0 To n
                theScale = XLLModule1.XLLContainer.sPDF_TransformedGamma(data(i), parameters(0), parameters(1), parameters(2))
                If (theScale = 0) Then
                    Return Single.MinValue
                End If
                lik += Math.Log(theScale)
            Next
        Catch
            Return Single.MinValue
        End Try
        If coeff <> 1 Then lik -= Math.Abs(lik) * (coeff - 1)
        Return lik
    End Function

    ''' <summary>
    ''' Numerical gradient of xLOGLIK_TransformedGamma, for use as a FastGradientFunction. It
    ''' ignores any gradient vector the caller holds.
    ''' </summary>
    Function xLOGLIKJACOBIAN_TransformedGamma(data As Extreme.Mathematics.Vector, parameters As Extreme.Mathematics.Vector) As Extreme.Mathematics.Vector
        ' [xLOGLIK_TransformedGamma] Function to compute numerical derivative of objective function for numerical optimization
        Dim result As Extreme.Mathematics.Vector
        Dim df As Func(Of Vector, Vector, Vector) = FunctionMath.GetNumericalGradient(Function(vector) xLOGLIK_TransformedGamma(data, vector))
        result = df.Invoke(parameters, Nothing)
        Return result
    End Function

#End Region

End Module
