Imports System.Math
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Mathematics.FunctionMath

Partial Module SAFEExtreme

#Region "Adding Missing Distributions Fit and LOGLIK"

    ''' <summary>
    ''' Binds the data so the negative binomial log-likelihood fits the single-vector objective the
    ''' optimizer calls.
    ''' </summary>
    Class LikelihoodContext
        Public Data As Vector
        Function Evaluate(v As Vector) As Double
            Return xLOGLIK_NegativeBinomial(Data, v)
        End Function
    End Class
    ''' <summary>
    ''' Fits r and p by Nelder-Mead, then moves r to a whole number by unit steps while keeping the
    ''' sample mean. Returns {r, p} as a vector, or a status message.
    ''' </summary>
    Public Function xFIT_NegativeBinomial(ByVal data As Vector) As Object
        Dim d1 As New LikelihoodContext
        d1.Data = data

        'https://towardsdatascience.com/negative-binomial-regression-f99031bb25b4
        'https://en.wikipedia.org/wiki/Negative_binomial_distribution#Gamma%E2%80%93Poisson_mixture
        'parameters : r=size, 
        ' p = r/(r+m) 'size/(size+mean)
        ' E(X)= m = r(1-p)/p = Re^(B0+B1X)
        ' Var(X)= r(1-p) / p^2
        ' Var(X)  = m + m^2 / r = m(1+m/r)

        'estimate r & p using moments
        Dim m1, var, r, p, l, i, b As Double
        m1 = Extreme.Statistics.Stats.Average(d1.Data)
        var = Extreme.Statistics.Stats.PopulationVariance(d1.Data)
        ' This is the method-of-moments start: p = mean/variance and r = mean*p/(1-p). A mean of 4
        ' and variance of 8 give p = 0.5 and r = 4. Positive, finite starting values need a
        ' variance above the mean; equal mean and variance divides by zero.
        p = m1 / var
        r = m1 * p / (1 - p)
        l = 1
        i = 0
        b = 0

        'use Nelder-Mead to maximize LogLik
        Dim problem2 As New Extreme.Mathematics.Optimization.NelderMeadOptimizer
        Dim initialGuess As Vector = Vector.Create(New Double() {r, p})
        problem2.ObjectiveFunction = AddressOf d1.Evaluate
        problem2.InitialGuess = initialGuess
        problem2.ExtremumType = Extreme.Mathematics.Optimization.ExtremumType.Maximum
        problem2.SolutionTest.AbsoluteTolerance = 0.000001
        problem2.MinIterations = 5

        Dim finalparams As Vector = problem2.FindExtremum()
        Dim bestparams As Vector = Vector.Create(2)
        Dim oldparams As Vector = Vector.Create(2)

        ' On any status other than Converged, the function returns a text message instead of a
        ' vector. Callers of this Object result must check its type.
        If problem2.Status = Algorithms.AlgorithmStatus.Converged Then
            finalparams.CopyTo(bestparams)
            finalparams.CopyTo(oldparams)
        Else
            xFIT_NegativeBinomial = "NelderMead solver: " & problem2.Status.ToString
            Exit Function
        End If


        'round r and recompute p
        bestparams(0) = Math.Round(bestparams(0), 0) 'r
        ' Recomputing p from the rounded r keeps the fitted mean r(1-p)/p equal to the sample
        ' mean. With m1 = 4 and r = 4, p = 4/8 = 0.5.
        bestparams(1) = bestparams(0) / (m1 + bestparams(0))
        i = xLOGLIK_NegativeBinomial(d1.Data, bestparams)
        ' The tiny offset over i forces at least one pass of the loop below. That first pass
        ' accepts nothing, so the offset cannot change the result by itself.
        b = i + 0.00000001
        oldparams(0) = bestparams(0)
        l = 1
        Dim [step] As Double = 1
        ' This climbs r upward one unit at a time, and p follows as r/(m1+r) so the mean stays at
        ' m1. The first pass only evaluates r+1, because l is still 1. Each later pass first
        ' accepts the previous step into i and bestparams. The loop therefore stops on the first
        ' step that fails to raise the log-likelihood, and bestparams keeps the last r that
        ' improved it.
        Do While b > i
            If l > 1 Then i = b : oldparams.CopyTo(bestparams)
            oldparams(0) = oldparams(0) + [step]
            oldparams(1) = oldparams(0) / (m1 + oldparams(0))
            b = xLOGLIK_NegativeBinomial(d1.Data, oldparams)
            l += 1
        Loop
        ' The downward search restarts from the best upward point, which discards the rejected
        ' step left in oldparams.
        bestparams.CopyTo(oldparams) 'save best
        l = 1
        [step] = -1
        b = i + 0.00000001
        ' This is the same unit-step search, run downward from the best r found so far. i already
        ' holds that r's log-likelihood, so only a strict gain moves it.
        Do While b > i
            If l > 1 Then i = b : oldparams.CopyTo(bestparams)
            oldparams(0) = oldparams(0) + [step]
            oldparams(1) = oldparams(0) / (m1 + oldparams(0))
            b = xLOGLIK_NegativeBinomial(d1.Data, oldparams)
            l += 1
        Loop
        bestparams.CopyTo(oldparams) 'save best
        xFIT_NegativeBinomial = oldparams

    End Function

    Public Function xLOGLIK_Hypergeometric(ByVal data As Vector, ByVal parameters As Vector) As Object
        'https://en.wikipedia.org/wiki/Hypergeometric_distribution
        'm= number of total successes in N draws
        'Data is observed m
        'N = total population
        'n = size of sample drawn
        'parameters(0)=N, parameters(1)=n, parameters(2)=k
        Dim loglik As Double
        Dim p As Double
        Dim Wholenumberpenalty As Double = 1
        ' Negative N, n or k are flipped to positive, and the 1.1 factor then scales every log
        ' term. Each log p is at most 0, so the total becomes more negative, and a search sees
        ' negative inputs as worse than their absolute values. The sign change is written into the
        ' parameters vector that was passed in.
        If parameters(0) < 0 Then parameters(0) = parameters(0) * (-1) : Wholenumberpenalty = 1.1
        If parameters(1) < 0 Then parameters(1) = parameters(1) * (-1) : Wholenumberpenalty = 1.1
        If parameters(2) < 0 Then parameters(2) = parameters(2) * (-1) : Wholenumberpenalty = 1.1
        loglik = 0
        Try
            For ff = 0 To data.Length - 1
                ' CInt rounds each value to the nearest whole number, with halves going to even.
                ' The likelihood is therefore flat between integers, and 2.4 and 2.6 are treated
                ' as 2 and 3.
                p = CType(XLLModule1.XLLContainer.sPDF_Hypergeometric(CInt(data(ff)), CInt(parameters(0)), CInt(parameters(1)), CInt(parameters(2))), Double)
                ' A zero probability would make Log return negative infinity. Returning
                ' Single.MinValue instead keeps the result finite for the optimizer and the
                ' numerical gradient.
                If p = 0 Then
                    xLOGLIK_Hypergeometric = Single.MinValue
                    Exit Function
                Else
                    loglik = loglik + Math.Log(p) * Wholenumberpenalty
                End If
            Next
        Catch
            xLOGLIK_Hypergeometric = Single.MinValue
            Exit Function
        End Try
        xLOGLIK_Hypergeometric = loglik
    End Function
    ''' <summary>
    ''' Binds the data to the hypergeometric log-likelihood so a numerical gradient can be built
    ''' over the parameters alone.
    ''' </summary>
    Class GradientContext
        Public Data As Vector
        Function Evaluate(v As Vector) As Double
            Return xLOGLIK_Hypergeometric(Data, v)
        End Function

    End Class

    Public Function xLOGLIKJACOBIAN_Hypergeometric(ByVal data As Vector, ByVal parameters As Vector) As Vector
        Dim d1 As New GradientContext
        d1.Data = data
        Dim func As Func(Of Vector, Vector, Vector) = Nothing
        ' Each gradient component comes from finite differences, so one call costs several
        ' log-likelihood evaluations. Every one of those evaluations gets the same sign and
        ' rounding rules.
        func = GetNumericalGradient(AddressOf d1.Evaluate) 'numerical gradient of the log-likelihood
        xLOGLIKJACOBIAN_Hypergeometric = func(parameters, Nothing)
    End Function

#End Region

#Region "MACHINELEARNING KERNELS "

    Public Function xMachineLearning_ComputeKernelMatrix(ByVal Matrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix, _
    ByVal KernelName As String, _
    Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        ' Create a matrix of Support Vector Machine Kernels
        ' This is the numerical equivalent of a Covariance Matrix

        Dim NSV As Integer = Matrix.RowCount - 1
        Dim i, j As Integer
        Dim y1, y2 As Vector
        Dim KernelMatrix(NSV, NSV) As Double 'NSVxNSV

        ' Every ordered pair is evaluated, so the kernel runs n^2 times even though each kernel is
        ' symmetric in x and y. The bounds are upper indices, which gives an n x n result; an
        ' empty matrix gives an empty array.
        For i = 0 To NSV
            y1 = Matrix.GetRow(i)
            For j = 0 To NSV
                y2 = Matrix.GetRow(j)
                KernelMatrix(i, j) = xMachineLearning_ComputeKernelElement(y1, y2, KernelName, KernelVectorOfParameters)
            Next
        Next

        xMachineLearning_ComputeKernelMatrix = KernelMatrix       'zero based

    End Function
    Public Function xMachineLearning_ComputeKernelVector(ByVal x As Vector, _
    ByVal Matrix As Extreme.Mathematics.LinearAlgebra.DenseMatrix, _
    ByVal KernelName As String, _
    Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        'Create a Kernel vector between  X vector and all Support Vectors in Matrix
        Dim i As Integer
        Dim NSV As Integer = Matrix.RowCount - 1
        Dim y As Vector
        Dim KernelVector(NSV) As Double 'NSVx1

        For i = 0 To NSV
            y = Matrix.GetRow(i)
            KernelVector(i) = xMachineLearning_ComputeKernelElement(x, y, KernelName, KernelVectorOfParameters)
        Next

        xMachineLearning_ComputeKernelVector = KernelVector

    End Function
    Public Function xMachineLearning_ComputeKernelElement(ByVal x As Vector, ByVal y As Vector, ByVal KernelName As String, _
    Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Double

        ' Create a Support Vector Machine Kernel for Univariate and Multivariate Features
        ' This is the numerical equivalent of a Covariance Measure
        ' x,y vectors include constant if constant is fitted
        'KernelVector(0) : 0-Linear, 1-Polynomial a, 2-RadialBasis γ, 3-Sigmoid a, 4-Gaussian,  5-Exponential,  6-Log oo
        'KernelVectorOfParameters(1) : a, constant term in polynomial; γ gamma width of radial function; a is scaling factor and constant b is offset for sigmoid
        '  K( x, y )= Exp( -γ ||x-y||^2 )
        'oo If product=0 then use τ . If product>0 then leave product unchanged
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_ComputeKernelElement = 0
        ' Name matching ignores case. An unrecognised name falls through and returns 0 without an
        ' error. Every kernel except Linear reads KernelVectorOfParameters directly, so they fail
        ' if it is left as Nothing.
        Select Case UCase(KernelName)
            Case UCase("Linear")
                xMachineLearning_ComputeKernelElement = xMachineLearning_LinearKernel(x, y)
            Case UCase("Polynomial")
                xMachineLearning_ComputeKernelElement = xMachineLearning_PolynomialKernel(x, y, KernelVectorOfParameters)
            Case UCase("RadialBasis")
                xMachineLearning_ComputeKernelElement = xMachineLearning_RadialBasisKernel(x, y, KernelVectorOfParameters)
            Case UCase("Sigmoid")
                xMachineLearning_ComputeKernelElement = xMachineLearning_SigmoidKernel(x, y, KernelVectorOfParameters)
            Case UCase("Gaussian")
                xMachineLearning_ComputeKernelElement = xMachineLearning_GaussianKernel(x, y, KernelVectorOfParameters)
            Case UCase("Exponential")
                xMachineLearning_ComputeKernelElement = xMachineLearning_ExponentialKernel(x, y, KernelVectorOfParameters)
            Case UCase("Log")
                xMachineLearning_ComputeKernelElement = xMachineLearning_LogKernel(x, y, KernelVectorOfParameters)
        End Select

    End Function
    Public Function xMachineLearning_PolynomialKernel(ByVal x As Vector, ByVal y As Vector, _
   Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        ' x,y row vectors
        'Computes x^t*y. We can also use a constant term. Define p as any integer >=0 which represents the degree of the polynomial kernel. 
        'As with the linear kernel, if x and y are any-dimensional vectors of real numbers. 
        'The polynomial kernel is often useful if the real-valued problem we face is non-linear.
        'Specifying a degree p polynomial kernel implicitly tells us that an separating hyperplane must be a polynomial surface of degree p, rather than a linear one.
        'x,y vectors include constant if constant is fitted
        'KernelVector(0)=m : 0-Linear 1-Polynomial m, 2-RadialBasis γ, 3-Sigmoid a,4-Gaussian, 5-Exponential,  6-Log
        'KernelVectorOfParameters(1) = {m,a,b} m polynomial degree; a is scaling factor and constant b is offset for sigmoid
        'XSEE: Page 299 Christianini & Shawe-Taylo
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_PolynomialKernel = 0

        ' Parameters are {degree, a, b} and K = (a*x.y + b)^degree. With a = 1, b = 1, degree 2
        ' and x.y = 3, K = 16. A negative base with a fractional degree gives NaN.
        Dim mdegree As Double = KernelVectorOfParameters(0)
        Dim a As Double = KernelVectorOfParameters(1)
        Dim b As Double = KernelVectorOfParameters(2)

        xMachineLearning_PolynomialKernel = (a * x.DotProduct(y) + b) ^ mdegree

    End Function
    Public Function xMachineLearning_LinearKernel(ByVal x As Vector, ByVal y As Vector) As Object

        ' x,y row vectors
        'Computes x^t*y. As with the linear kernel, if x and y are any-dimensional vectors of real numbers. 
        '-----------------------------------------------------------------------------------------------------------------------
        xMachineLearning_LinearKernel = 0

        xMachineLearning_LinearKernel = x.DotProduct(y)

    End Function
    Public Function xMachineLearning_RadialBasisKernel(ByVal x As Vector, ByVal y As Vector, _
   Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        ' x,y row vectors
        'K( x, y )= Exp( -γ ||x-y||^2 )
        'x,y vectors include constant if constant is fitted
        'Where X and Y are vectors of any dimension, and γ is the width of this radial function. We can relate this to the way this 
        'kernel has been defined, by setting γ= α / (2 σ^2) for some σ> 0. Then we get the more traditional textbook presentation of the 
        'Gaussian kernel
        'he Gaussian kernel is the exact equivalent to a fully generalized multi-variate normal distribution (MVN) without correlations,
        'presented in many text books on advanced statistics. Without covariance, the shape of the MVN is the equivalent to an ellipsoid 
        'with the same width in all dimensions (correlation breaks this symmetry). The Gaussian kernel scalar σ, is an isotropic 
        'smoothing parameter.
        'KernelVector(0) = {γ i.e. place where curvature goes in SVR}
        'KernelVectorOfParameters(1) ={m,a,b} m polynomial degree; a is scaling factor and constant b is offset for sigmoid
        'XSEE: Page 299 Christianini & Shawe-Taylo, Page 7 Premaratne
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_RadialBasisKernel = 0

        ' Only the first parameter, gamma, is read, and K = exp(-gamma*||x-y||^2). Gamma 0.5 and
        ' distance 2 give exp(-2), about 0.135.
        Dim y1 As Double = KernelVectorOfParameters(0)
        Dim xy As Double = (x - y).Norm

        xMachineLearning_RadialBasisKernel = Exp(-y1 * xy ^ 2)

    End Function
    Public Function xMachineLearning_SigmoidKernel(ByVal x As Vector, ByVal y As Vector, _
   Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        ' x,y row vectors
        'When we use the Support Vector Machine to train a neural net, commonly known as the multi-layer perceptron, we obtain the 
        'well-known sigmoid kernel. For x and y any-dimensional real-valued vectors, we use the following.
        'K( x, y )= tanh( a*(x.y) +b )
        'Where a and b are scalars, namely the scaling factor a and offset factor b used in artificial neural networks. Note that 
        'for the artificial neural net to be exactly equivalent to the SVM with the sigmoid kernel, occasionally we may need to 
        'reduce the kernel output of 'product' value to satisfy the condition Mercer's theorem (kernels need to be positive semi-definite in
        'this case). We can do this by setting the output of the kernel to a minimal value τ, if the condition
        ' 0<= 'product'<=τ. Consult Page 70, Alpaydin(2004) and page 211 Christianini & Shawe-Taylo(2003)
        'x,y vectors include constant if constant is fitted
        'Nb we should technically be able to use symbols other than Gaussian and Laplacean. We should use them if our SVM training 
        'has worked pretty well, with large values of C and many support vectors.
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_SigmoidKernel = 0

        ' The first parameter scales the dot product and the second is the offset, so K =
        ' tanh(p0*x.y + p1).
        Dim b As Double = KernelVectorOfParameters(0)
        Dim a As Double = KernelVectorOfParameters(1)
        Dim product As Double = x.DotProduct(y)
        xMachineLearning_SigmoidKernel = Tanh(b * product + a)

    End Function
    Public Function xMachineLearning_GaussianKernel(ByVal x As Vector, ByVal y As Vector, _
   Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        ' x,y row vectors
        'Gaussian Kernel
        'K(x, y) = Exp(- ||x-y||^2 / 2σ^2 ))
        'The Gaussian kernel is the exact equivalent to a fully generalized multi-variate normal distribution (MVN) without correlations, 
        'presented in many text books on advanced statistics. Without covariance, the shape of the MVN is the equivalent to an ellipsoid 
        'with the same width in all dimensions (correlation breaks this symmetry). The Gaussian kernel scalar σ, is an isotropic 
        'smoothing parameter.
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_GaussianKernel = 0

        'Note that unlike a normal distribution, over-fitting in sample CAN be controlled by your choice of C. Large values of C will cause over-fitting, while small values of C will prevent it. You can experiment with the radial basis function or the distribution function kernels, by varying C.
        Dim stdev As Double = KernelVectorOfParameters(0) 'stdev

        ' K = exp(-d^2/(2*stdev^2)), so stdev = 1 and d = 2 give exp(-2). A stdev of 0 gives NaN
        ' for identical vectors and 0 otherwise.
        Dim xy As Double = (x - y).Norm
        Dim gexponent As Double = -1 * Pow(xy, 2)
        Dim gdenom As Double = (2 * Pow(stdev, 2))

        xMachineLearning_GaussianKernel = Exp(gexponent / gdenom)
    End Function
    Public Function xMachineLearning_ExponentialKernel(ByVal x As Vector, ByVal y As Vector, _
   Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        ' x,y row vectors
        'The Laplacean kernel is completely equivalent to the Gaussian kernel, except that it uses the Euclidean distance (not its 
        'square). 
        'K(x, y) = Exp(- ||x-y|| / 2σ^2 ))
        'Because both the Laplacean and Gaussian kernels are strictly positive definite, either can be used in exact-interpolation 
        'problems (Wendland 1999 and Flyer & Wright 2006). Consult literature for further information; the difference between the 
        'Gaussian and Laplacean, is hardly distinguishable.
        'KernelVector(0)=(σ) stdev
        'XSEE: Page 299 Christianini & Shawe-Taylo
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_ExponentialKernel = 0

        Dim stdev As Double = KernelVectorOfParameters(0)
        Dim lexponent As Double = 0
        Dim i As Integer
        ' This uses the plain Euclidean distance, not its square, over 2*stdev^2, so stdev = 1 and
        ' d = 2 give exp(-1). The loop runs over x's length, so y needs at least as many elements.
        For i = 0 To x.Length - 1
            lexponent = lexponent + Pow((x(i) - y(i)), 2)
        Next
        lexponent = Pow(lexponent, 0.5)
        Dim gdenom As Double = (2 * Pow(stdev, 2))

        xMachineLearning_ExponentialKernel = Exp(-lexponent / gdenom)

    End Function
    Public Function xMachineLearning_LogKernel(ByVal x As Vector, ByVal y As Vector, _
    Optional ByVal KernelVectorOfParameters() As Double = Nothing) As Object

        'Log Kernel (conditionally positive definite kernel not positive definite kernel)
        ' K(x, y) = -log(||x-y||^a + 1)
        ' a - constant power applied; a  = 2 would result in Thin Plate Spline Kernel
        ' σ - constant added
        ' 
        ' Rather than generating a similarity measure this kernel produces a dissimilarity measure.
        ' A conditionally positive definite kernel is functionally very similar to a positive definite 
        ' kernel when utilized to implement SMV. As long as the sum of coefficients for the support vectors is 0
        ' then the log kernel provides a valid mercer kernel. I.e. Valid inner product kernel.
        ' http://www.kernel-machines.org/papers/upload_4039_soup.pdf
        'For any integer power greater than 1 of this kernel, it qualifies as a Mercer kernel
        'The Thin plate spline kernel is the Log kernel with a = 2
        '-----------------------------------------------------------------------------------------------------------------------

        xMachineLearning_LogKernel = 0

        Dim a As Double = KernelVectorOfParameters(0)
        Dim c As Double = KernelVectorOfParameters(1)
        ' Parameters are {a, c} and K = -log(d^a + c). With c = 1 and x = y the kernel is 0. With
        ' c = 0 and x = y it is the negated log of zero, which is positive infinity. For a > 0,
        ' larger distances give smaller values.
        xMachineLearning_LogKernel = -Math.Log((x - y).Norm ^ a + c)

    End Function

#End Region

#Region "xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(), xGetLinearRegressionPredictedINandOUT()"


    ''' <summary>
    ''' Rebuilds the fitted values as the design matrix times the parameter values. The row count
    ''' comes from the first dependent variable, and a shorter independent variable leaves Nothing
    ''' in its missing cells.
    ''' </summary>
    Public Function xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(ByVal model As LinearRegressionModel, Optional ByVal timeSeriesOutSample(,) As Object = Nothing) As Object

        'Procedure will calculate fitted and predicted values for a Linear Regression ( forced through zero) Model

        '-----------------------------------------------------------------------------------------------------------------------
        Dim predictedInSample(,), predictedOutSample(,), parameters(,) As Object
        Dim marketindYvaluesCounti, marketindYvaluesCountj, marketindYvaluesCount, marketindYvaluesCountt As Integer
        marketindYvaluesCountj = model.BestFitParameters.Length
        marketindYvaluesCount = model.DependentVariables(0).Length - 1
        ReDim predictedInSample(marketindYvaluesCount, marketindYvaluesCountj - 1)
        ReDim parameters(marketindYvaluesCountj - 1, 0)

        For i = 1 To marketindYvaluesCountj
            parameters(i - 1, 0) = model.Parameters(i - 1).Value
            Dim s As String = model.Parameters(i - 1).Name

            For ff = 0 To marketindYvaluesCount
                ' Columns follow the order of model.Parameters and are found by name, so
                ' out-of-sample columns must come in that same order.
                predictedInSample(ff, i - 1) = model.IndependentVariables(s).Cast(Of Object).ElementAtOrDefault(ff)
            Next
        Next

        predictedInSample = XLLModule1.XLLContainer.sMxMult(predictedInSample, parameters)

        If IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample) = -1 Then
            xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT = predictedInSample
            Exit Function
        End If

        marketindYvaluesCounti = UBound(predictedInSample)
        marketindYvaluesCountt = UBound(timeSeriesOutSample)
        ReDim predictedOutSample(marketindYvaluesCountt, 0)
        predictedOutSample = XLLModule1.XLLContainer.sMxMult(timeSeriesOutSample, parameters)

        'ADJUST DIMENSIONS TO ENSURE AN ARRAY INDEXING STARTING AT 0 Not 1
        marketindYvaluesCount = marketindYvaluesCount + marketindYvaluesCountt + 1
        ' In-sample rows are stacked above out-of-sample rows in one column. 10 in-sample and 3
        ' out-of-sample rows give an upper index of 9 + 2 + 1 = 12, which is 13 rows.
        Dim predictedINandOut(marketindYvaluesCount, 0) As Object
        For ff = 0 To marketindYvaluesCounti
            predictedINandOut(ff, 0) = predictedInSample(ff, 0)
        Next
        For ff = 0 To marketindYvaluesCountt
            ' Out-of-sample rows start right after the last in-sample index.
            predictedINandOut(ff + marketindYvaluesCounti + 1, 0) = predictedOutSample(ff, 0)
        Next

        xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT = predictedINandOut

    End Function
    Public Function xGetMachineLearning_SupportVectorMachinePredictedINandOUT(ByVal timeSeriesInSample(,) As Object, _
    ByVal SupportVectorValues() As Object, _
    ByVal SupportVectorObservationNumber() As Object, _
    ByVal Intercept As Double, _
    ByVal KernelName As String, _
    Optional ByVal KernelVectorOfParameters() As Double = Nothing, _
    Optional ByVal timeSeriesOutSample(,) As Object = Nothing) As Object

        'Procedure will calculate fitted and predicted values for a SVM Model
        '-----------------------------------------------------------------------------------------------------------------------
        Dim predictedINandOut(,) As Object
        Dim CArray, DummyArray As Double(,)
        Dim timeSeriesInSampleX() As Double
        Dim marketindYvaluesCounti, marketindYvaluesCountj As Integer
        ' Column 0 of timeSeriesInSample is the target, and columns 1 to Countj are the features,
        ' so Countj counts features only. The out-of-sample block has no target column; its
        ' features sit in columns 0 to Countj-1.
        marketindYvaluesCounti = UBound(timeSeriesInSample) + 1
        marketindYvaluesCountj = UBound(timeSeriesInSample, 2)
        Dim marketindYvaluesOutCount As Integer = 0
        ' A missing or zero-row out-of-sample array means only the in-sample rows are passed on.
        If IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample) = -1 Then
            marketindYvaluesOutCount = 0
        Else
            marketindYvaluesOutCount = UBound(timeSeriesOutSample) + 1
        End If

        ' CArray stacks the in-sample features over the out-of-sample features, while DummyArray
        ' holds only the in-sample features. Take 100 in-sample rows of one target plus 3
        ' features, and 20 out-of-sample rows: CArray is 120 x 3 and DummyArray is 100 x 3.
        ReDim CArray(marketindYvaluesCounti + marketindYvaluesOutCount - 1, marketindYvaluesCountj - 1)
        ReDim DummyArray(marketindYvaluesCounti - 1, marketindYvaluesCountj - 1)
        ReDim timeSeriesInSampleX(marketindYvaluesCounti - 1)
        For ff = 0 To marketindYvaluesCounti - 1
            timeSeriesInSampleX(ff) = timeSeriesInSample(ff, 0)
            For i = 1 To marketindYvaluesCountj
                DummyArray(ff, i - 1) = timeSeriesInSample(ff, i)
                CArray(ff, i - 1) = timeSeriesInSample(ff, i)
            Next
        Next

        For ff = marketindYvaluesCounti To marketindYvaluesCounti + marketindYvaluesOutCount - 1
            For i = 1 To marketindYvaluesCountj
                CArray(ff, i - 1) = timeSeriesOutSample(ff - marketindYvaluesCounti, i - 1)
            Next
        Next

        ' The mode is fixed to classification, and the in-sample targets are passed along with the
        ' support vectors.
        predictedINandOut = XLLModule1.XLLContainer.sMachineLearning_SupportVectorMachine_Predicted(CArray, _
                                                                                           "Classification", _
                                                                                           timeSeriesInSampleX, _
                                                                                           DummyArray, _
                                                                                           SupportVectorValues, _
                                                                                           SupportVectorObservationNumber, _
                                                                                           Intercept, _
                                                                                           KernelName, _
                                                                                           KernelVectorOfParameters)

        xGetMachineLearning_SupportVectorMachinePredictedINandOUT = predictedINandOut

    End Function


    Public Function xGetMachineLearning_SupportVectorRegressionPredictedINandOUT(ByVal timeSeriesInSample(,) As Object, _
    ByVal SupportVectorValues() As Object, _
    ByVal SupportVectorObservationNumber() As Object, _
    ByVal Intercept As Double, _
    ByVal KernelName As String, _
    Optional ByVal KernelVectorOfParameters() As Double = Nothing, _
    Optional ByVal timeSeriesOutSample(,) As Object = Nothing) As Object

        'Procedure will calculate fitted and predicted values for a SVR Model
        '-----------------------------------------------------------------------------------------------------------------------
        Dim predictedINandOut(,) As Object
        Dim CArray, DummyArray As Double(,)
        Dim timeSeriesInSampleX() As Double
        Dim marketindYvaluesCounti, marketindYvaluesCountj As Integer
        ' Same layout as the classification version: column 0 is the target, the remaining columns
        ' are features, and out-of-sample rows hold features only.
        marketindYvaluesCounti = UBound(timeSeriesInSample) + 1
        marketindYvaluesCountj = UBound(timeSeriesInSample, 2)
        Dim marketindYvaluesOutCount As Integer = 0
        If IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample) = -1 Then
            marketindYvaluesOutCount = 0
        Else
            marketindYvaluesOutCount = UBound(timeSeriesOutSample) + 1
        End If

        ReDim CArray(marketindYvaluesCounti + marketindYvaluesOutCount - 1, marketindYvaluesCountj - 1)
        ReDim DummyArray(marketindYvaluesCounti - 1, marketindYvaluesCountj - 1)
        ReDim timeSeriesInSampleX(marketindYvaluesCounti - 1)
        For ff = 0 To marketindYvaluesCounti - 1
            timeSeriesInSampleX(ff) = timeSeriesInSample(ff, 0)
            For i = 1 To marketindYvaluesCountj
                DummyArray(ff, i - 1) = timeSeriesInSample(ff, i)
                CArray(ff, i - 1) = timeSeriesInSample(ff, i)
            Next
        Next

        For ff = marketindYvaluesCounti To marketindYvaluesCounti + marketindYvaluesOutCount - 1
            For i = 1 To marketindYvaluesCountj
                CArray(ff, i - 1) = timeSeriesOutSample(ff - marketindYvaluesCounti, i - 1)
            Next
        Next

        predictedINandOut = XLLModule1.XLLContainer.sMachineLearning_SupportVectorRegression_Predicted(CArray, _
                                                                                           DummyArray, _
                                                                                           SupportVectorValues, _
                                                                                           SupportVectorObservationNumber, _
                                                                                           Intercept, _
                                                                                           KernelName, _
                                                                                           KernelVectorOfParameters)

        xGetMachineLearning_SupportVectorRegressionPredictedINandOUT = predictedINandOut

    End Function

    Public Function xGetLinearRegressionPredictedINandOUT(ByVal model As LinearRegressionModel, Optional ByVal timeSeriesOutSample(,) As Object = Nothing) As Object

        'Procedure will calculate fitted and predicted values for a Linear Regression ( forced through zero) Model

        '-----------------------------------------------------------------------------------------------------------------------
        Dim predictedInSample(,), predictedOutSample(,) As Object
        Dim marketindYvaluesCounti, marketindYvaluesCountj, marketindYvaluesCount, marketindYvaluesCountt As Integer
        ' In-sample values are the model's own predictions; only the out-of-sample part is
        ' computed here.
        predictedInSample = xFromVector(model.PredictedValues)
        If IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample) = -1 Then
            xGetLinearRegressionPredictedINandOUT = predictedInSample
            Exit Function
        End If
        marketindYvaluesCount = UBound(predictedInSample)
        marketindYvaluesCountj = UBound(predictedInSample)
        Dim parameters(,) As Object
        marketindYvaluesCounti = model.IndependentVariables.Count
        ReDim parameters(marketindYvaluesCounti - 1, 0)

        marketindYvaluesCountt = UBound(timeSeriesOutSample)
        ReDim predictedOutSample(marketindYvaluesCountt, 0)

        ' Parameters are looked up by the names X1 to Xn, so the model must use those names, and
        ' out-of-sample columns must follow that order. No column of ones is added, so
        ' out-of-sample values are the features times these slopes only.
        For i = 1 To marketindYvaluesCounti
            Dim s As String = "X" & CStr(i)
            parameters(i - 1, 0) = model.Parameters(s).Value
        Next

        predictedOutSample = XLLModule1.XLLContainer.sMxMult(timeSeriesOutSample, parameters)

        'ADJUST DIMENSIONS TO ENSURE AN ARRAY INDEXING STARTING AT 0 Not 1
        marketindYvaluesCount = marketindYvaluesCount + marketindYvaluesCountt + 1
        Dim predictedINandOut(marketindYvaluesCount, 0) As Object
        For ff = 0 To marketindYvaluesCountj
            predictedINandOut(ff, 0) = predictedInSample(ff, 0)
        Next
        For ff = 0 To marketindYvaluesCountt
            predictedINandOut(ff + marketindYvaluesCountj + 1, 0) = predictedOutSample(ff, 0)
        Next

        xGetLinearRegressionPredictedINandOUT = predictedINandOut

    End Function
    Public Function xGetLogisticRegressionPredictedINandOUT(ByVal model As LogisticRegressionModel, Optional ByVal timeSeriesOutSample(,) As Object = Nothing) As Object

        'Procedure will calculate fitted and predicted values for a Logistic Regression (with constant) Model

        '-----------------------------------------------------------------------------------------------------------------------
        Dim predictedInSample(,), predictedOutSample(,) As Object
        Dim marketindYvaluesCounti, marketindYvaluesCountj, marketindYvaluesCount, marketindYvaluesCountt As Integer
        predictedInSample = xFromVector(model.PredictedValues)
        If IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample) = -1 Then
            xGetLogisticRegressionPredictedINandOUT = predictedInSample
            Exit Function
        End If
        marketindYvaluesCount = UBound(predictedInSample)
        marketindYvaluesCountj = UBound(predictedInSample)
        Dim parameters(,) As Object
        ' The extra slot is for the intercept and matches the column of ones prepended below, so
        ' BestFitParameters(0) must be the constant.
        marketindYvaluesCounti = model.IndependentVariables.Count + 1
        ReDim parameters(marketindYvaluesCounti - 1, 0)

        marketindYvaluesCountt = UBound(timeSeriesOutSample)
        ReDim predictedOutSample(marketindYvaluesCountt, 0)

        For i = 1 To marketindYvaluesCounti
            parameters(i - 1, 0) = model.BestFitParameters(i - 1)
        Next

        'Logistic Regression 1/1+e^-(m1X1t+m2X2t+m3X3t+m4X4t)
        predictedOutSample = XLLModule1.XLLContainer.sMxMult(XLLModule1.XLLContainer.sMxBindCols(XLLModule1.XLLContainer.sMxOnes(marketindYvaluesCountt + 1, 1), timeSeriesOutSample), parameters)
        ' The linear score is mapped through the logistic function. A score of 0 gives 0.5, and
        ' large positive scores approach 1.
        For ff = 0 To marketindYvaluesCountt
            predictedOutSample(ff, 0) = 1 / (1 + Math.Exp(-predictedOutSample(ff, 0)))
        Next

        'ADJUST DIMENSIONS TO ENSURE AN ARRAY INDEXING STARTING AT 0 Not 1
        marketindYvaluesCount = marketindYvaluesCount + marketindYvaluesCountt + 1
        Dim predictedINandOut(marketindYvaluesCount, 0) As Object
        For ff = 0 To marketindYvaluesCountj
            predictedINandOut(ff, 0) = predictedInSample(ff, 0)
        Next
        For ff = 0 To marketindYvaluesCountt
            predictedINandOut(ff + marketindYvaluesCountj + 1, 0) = predictedOutSample(ff, 0)
        Next

        xGetLogisticRegressionPredictedINandOUT = predictedINandOut

    End Function

#End Region

End Module
