' Study and test helpers for an Excel-facing module. The GLM functions rebuild in-sample
' predictions from the model's own variables and parameters, then invert them, and can append
' out-of-sample rows. The ARIMA and differencing helpers return two-dimensional column arrays.
' Nelson-Siegel and Svensson fits hand a pricing objective to a Nelder-Mead optimizer. DoPower
' runs power iteration, which xTesteCuda drives with distributed objects. fRosenbrock and
' gRosenbrock supply the value and gradient for a BFGS run.
Option Strict Off
Option Explicit On
Imports System
Imports System.Math
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Linq
Imports System.Xml.Linq

Imports Extreme
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Algorithms
Imports Extreme.Mathematics.Optimization


Imports Extreme.Statistics
Imports Extreme.Statistics.TimeSeriesAnalysis

Imports Extreme.DataAnalysis
Imports Extreme.Mathematics.Curves
Imports Extreme.Statistics.ParameterEstimation


Imports SAFE.PricingLibrary.BinomialTreeAmerican
Imports SAFE.PricingLibrary
Imports SAFE.xlsAddIn
Imports Extreme.Mathematics.SpecialFunctions
Imports Extreme.Mathematics.RootFinding
Imports Extreme.Mathematics.Distributed
Imports Config = SAFE.FinancialPrimitives.Configuration.MathLib

Partial Module SAFEExtreme

#Region "code used for studies"
    ''' <summary>
    ''' Returns one column of predictions, each the reciprocal of the linear predictor. The model's
    ''' dependent variable sets the in-sample row count n+1. Parameters are read in index order and
    ''' must line up with the columns of the bound matrix: KX regressors plus the sMxOnes column, m
    ''' = KX+1 in all.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_GammaReciprocalPredictedINandOUT(ByVal model As GeneralizedLinearModel, Optional timeSeriesOutSample As Object(,) = Nothing) As Object

        Dim KX As Integer = model.IndependentVariables.Count

        Dim timeSeriesX As Object(,) = xFromNumericalVariable(model.DependentVariable)
        Dim n As Integer = UBound(timeSeriesX, 1)
        Dim timeSeriesXInd(n, KX - 1)
        Dim i As Integer, j As Integer
        Dim m As Integer
        Dim o As Integer
        For i = 0 To KX - 1

            ' Each regressor is read for rows 0..n only, so it needs at least as many rows as the
            ' dependent variable.
            Dim ts As Object(,) = xFromNumericalVariable(model.IndependentVariables.Item(i))

            For j = 0 To n
                timeSeriesXInd(j, i) = ts(j, 0)
            Next j
        Next i

        m = KX + 1

        Dim parameters(m - 1, 0)

        For i = 1 To m
            parameters(i - 1, 0) = model.Parameters.Item(i - 1).Value
        Next

        ' o keeps the last in-sample index, because n is grown below when out-of-sample rows are
        ' appended.
        o = n

        Dim result = XLLModule1.XLLContainer.sMxMult(XLLModule1.XLLContainer.sMxBindCols(XLLModule1.XLLContainer.sMxOnes(n + 1, 1), timeSeriesXInd), parameters)

        For i = 0 To n
            result(i, 0) = 1 / result(i, 0)
        Next i

        ' timeSeriesOutSample must have KX columns in the same order as the model's regressors.
        ' Nothing or an empty array gives in-sample predictions only.
        If IsNothing(timeSeriesOutSample) = False AndAlso UBound(timeSeriesOutSample, 1) <> -1 Then
            Dim nOut As Integer = UBound(timeSeriesOutSample, 1)
            Dim resultOut(nOut, 0)
            resultOut = XLLModule1.XLLContainer.sMxMult(XLLModule1.XLLContainer.sMxBindCols(XLLModule1.XLLContainer.sMxOnes(nOut + 1, 1), timeSeriesOutSample), parameters)
            For i = 0 To nOut
                resultOut(i, 0) = 1 / resultOut(i, 0)
            Next i

            ' Example: 10 in-sample rows (o=9) and 5 out-of-sample rows (nOut=4) give n=14.
            ' In-sample values fill rows 0..9 and out-of-sample values fill rows 10..14.
            n = n + nOut + 1
            Dim resultCombined(n, 0)
            For i = 0 To o
                resultCombined(i, 0) = result(i, 0)
            Next
            For i = 0 To nOut
                resultCombined(i + o + 1, 0) = resultOut(i, 0)
            Next
            Return resultCombined

        End If

        Return result

    End Function

    ''' <summary>
    ''' Same construction as the gamma version, but each linear predictor is mapped to
    ''' 1/sqrt(value). A negative linear predictor therefore yields NaN.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_InverseGaussianReciprocalSquaredPredictedINandOUT(ByVal model As GeneralizedLinearModel, Optional timeSeriesOutSample As Object(,) = Nothing) As Object

        Dim KX As Integer = model.IndependentVariables.Count

        Dim timeSeriesX As Object(,) = xFromNumericalVariable(model.DependentVariable)
        Dim n As Integer = UBound(timeSeriesX, 1)
        Dim timeSeriesXInd(n, KX - 1)
        Dim i As Integer, j As Integer
        Dim m As Integer
        Dim o As Integer
        For i = 0 To KX - 1

            Dim ts As Object(,) = xFromNumericalVariable(model.IndependentVariables.Item(i))

            For j = 0 To n
                timeSeriesXInd(j, i) = ts(j, 0)
            Next j
        Next i

        m = KX + 1

        Dim parameters(m - 1, 0)

        For i = 1 To m
            parameters(i - 1, 0) = model.Parameters.Item(i - 1).Value
        Next

        ' o holds the last in-sample index so the appended block can start at o+1 after n has
        ' grown.
        o = n

        Dim result = XLLModule1.XLLContainer.sMxMult(XLLModule1.XLLContainer.sMxBindCols(XLLModule1.XLLContainer.sMxOnes(n + 1, 1), timeSeriesXInd), parameters)

        For i = 0 To n
            result(i, 0) = 1 / (result(i, 0) ^ 0.5)
        Next i

        If IsNothing(timeSeriesOutSample) = False AndAlso UBound(timeSeriesOutSample, 1) <> -1 Then
            Dim nOut As Integer = UBound(timeSeriesOutSample, 1)
            Dim resultOut(nOut, 0)
            resultOut = XLLModule1.XLLContainer.sMxMult(XLLModule1.XLLContainer.sMxBindCols(XLLModule1.XLLContainer.sMxOnes(nOut + 1, 1), timeSeriesOutSample), parameters)
            For i = 0 To nOut
                resultOut(i, 0) = 1 / (resultOut(i, 0) ^ 0.5)
            Next i

            ' Example: n=9 and nOut=2 give a 13-row column, with out-of-sample rows at indices
            ' 10..12.
            n = n + nOut + 1
            Dim resultCombined(n, 0)
            For i = 0 To o
                resultCombined(i, 0) = result(i, 0)
            Next
            For i = 0 To nOut
                resultCombined(i + o + 1, 0) = resultOut(i, 0)
            Next
            Return resultCombined

        End If

        Return result

    End Function

    ''' <summary>
    ''' Joins the model's fitted values and nForecasts forecasts into one column, fitted values
    ''' first.
    ''' </summary>
    Public Function xGetARIMAPredictedINandOUT(ByVal model As ArimaModel, ByVal nForecasts As Integer) As Object

        Dim timeSeriesX As Object(,) = xFromVector(model.PredictedValues)
        Dim i As Integer
        Dim n As Integer = UBound(timeSeriesX, 1)

        Dim timeSeriesXInd(,)
        ' When nForecasts is zero or negative, timeSeriesXInd stays Nothing. The second loop below
        ' then runs no times, so only fitted values are returned.
        If nForecasts > 0 Then
            timeSeriesXInd = xFromVector(model.Forecast(nForecasts))
            n = n + nForecasts
        End If

        Dim result(n, 0)

        For i = 0 To UBound(timeSeriesX, 1)
            result(i, 0) = timeSeriesX(i, 0)
        Next

        ' Forecasts start just after the last fitted row. Example: 20 fitted values (indices
        ' 0..19) with nForecasts=3 fill indices 20..22.
        For i = 0 To nForecasts - 1
            result(i + UBound(timeSeriesX, 1) + 1, 0) = timeSeriesXInd(i, 0)
        Next

        Return result

    End Function

    ''' <summary>
    ''' Returns the series differenced Difference times, as a column array. A Difference of zero or
    ''' less returns the input unchanged, converted through a NumericalVariable.
    ''' </summary>
    Public Function xGetTimeSeriesDifference(ByVal TimeSeries As Object(,), ByVal Difference As Integer) As Object

        Dim diff = Difference
        Dim timeSeries_0 = xFromObject2dToDouble1d(TimeSeries)
        Dim var As New NumericalVariable("ts", timeSeries_0)
        If diff > 0 Then

            Dim result = TimeSeriesAnalysis.TimeSeriesFunctions.Difference(var, diff)
            Return xFromNumericalVariable(result)

        Else
            Return xFromNumericalVariable(var)
        End If

    End Function

    ''' <summary>
    ''' Returns the fitted parameter vector on success, or a text message with the solver status
    ''' otherwise, so callers must check the type. The lambda captures the three price and cash-flow
    ''' arrays for every objective evaluation.
    ''' </summary>
    Public Function xInterestRatesNelsonSiegel_FIT(ByVal InstrumentPrices As Double(), ByVal InstrumentCashFlows As Double(,), ByVal TimeCashFlows As Double(,)) As Object

        Dim solution As String


        ' Nelder-Mead solver for model parameters
        Dim initialGuess = Vector.Create(New Double() {0.05, 0.05, 0.05, 0.05})

        Dim solver = New NelderMeadOptimizer()
        solver.ObjectiveFunction = Function(x) xInterestRatesNelsonSiegel_NLS_OBJECTIVE_FUNCTION(x, InstrumentPrices, InstrumentCashFlows, TimeCashFlows)
        solver.InitialGuess = initialGuess ' Set the initial guess to use.
        solver.ExtremumType = ExtremumType.Minimum ' We want to minimize the target function
        Dim solutionX = solver.FindExtremum() ' Use the solver to find the extremum and store the solution 

        If solver.Status <> AlgorithmStatus.Success Then
            solution = "NelderMead solver: " & solver.Status.ToString
            Return solution
        End If

        Return solutionX


    End Function

    ''' <summary>
    ''' Same flow as the Nelson-Siegel fit, but with six starting parameters, all 0.05, instead of
    ''' four.
    ''' </summary>
    Public Function xInterestRatesSvensson_FIT(ByVal InstrumentPrices As Double(), ByVal InstrumentCashFlows As Double(,), ByVal TimeCashFlows As Double(,)) As Object

        Dim solution As String


        ' Nelder-Mead solver for model parameters
        Dim initialGuess = Vector.Create(New Double() {0.05, 0.05, 0.05, 0.05, 0.05, 0.05})

        Dim solver = New NelderMeadOptimizer()
        solver.ObjectiveFunction = Function(x) xInterestRatesSvensson_NLS_OBJECTIVE_FUNCTION(x, InstrumentPrices, InstrumentCashFlows, TimeCashFlows)
        solver.InitialGuess = initialGuess ' Set the initial guess to use.
        solver.ExtremumType = ExtremumType.Minimum ' We want to minimize the target function
        Dim solutionX = solver.FindExtremum() ' Use the solver to find the extremum and store the solution 

        If solver.Status <> AlgorithmStatus.Success Then
            solution = "NelderMead solver: " & solver.Status.ToString
            Return solution
        End If

        Return solutionX


    End Function


#End Region

#Region "code related to GPU implementation"


    ''' <summary>
    ''' Power iteration. Each pass computes Ab = A·b, takes its norm and stores Ab scaled to unit
    ''' norm back into b. The loop runs at most 10 passes and stops once two successive norms differ
    ''' by less than 1e-5. The returned value is the previous pass's norm, which is within that
    ''' tolerance when the loop exits early. The caller's b is overwritten.
    ''' </summary>
    Function DoPower(ByVal A As Extreme.Mathematics.Generic.Matrix(Of Double), ByVal b As Extreme.Mathematics.Generic.Vector(Of Double)) As Double

        Dim oldResult As Double = 0.0
        ' Starting from all ones avoids depending on whatever b held on entry.
        b.SetValue(1)
        Dim Ab As Extreme.Mathematics.Generic.Vector(Of Double) = Nothing

        For iteration As Integer = 0 To 9

            ' Ab starts as Nothing and is then reused as the target on later passes.
            Ab = Extreme.Mathematics.Generic.LinearAlgebra.LinearOperator(Of Double).MultiplyInto(A, b, Ab)

            Dim result As Double = Ab.Norm()

            ' b is updated in place, so the next pass multiplies by the normalized vector.
            Extreme.Mathematics.Generic.Vector(Of Double).MultiplyInto(1 / result, Ab, b)

            If Abs(result - oldResult) < 0.00001 Then
                Exit For
            End If

            oldResult = result

        Next

        Ab.Dispose()

        Return oldResult

    End Function

    ''' <summary>
    ''' Example: for a 10x10 all-ones matrix and an all-ones vector, pass 1 gives norm
    ''' sqrt(1000)≈31.62 and leaves b as ones/sqrt(10). Pass 2 gives norm 10 and pass 3 gives 10
    ''' again. The change is 0, so the loop exits and 10 is returned.
    ''' </summary>
    Function xTesteCuda() As Object

        Dim dim1 As Integer = 10
        Dim hostVector As Extreme.Mathematics.Generic.Vector(Of Double) = Extreme.Mathematics.Generic.Vector(Of Double).Create(dim1)
        For i As Integer = 0 To dim1 - 1
            hostVector(i) = 1.0
        Next
        Dim matrix_vector As DistributedVector(Of Double) = hostVector.MakeDistributed()

        Dim hostMatrix As Extreme.Mathematics.Generic.Matrix(Of Double) = Extreme.Mathematics.Generic.Matrix(Of Double).Create(dim1, dim1)
        For i As Integer = 0 To dim1 - 1
            For j As Integer = 0 To dim1 - 1
                hostMatrix(i, j) = 1.0
            Next
        Next
        ' The distributed matrix and vector are handed to DoPower and then disposed here.
        Dim matrix_results As DistributedMatrix(Of Double) = hostMatrix.MakeDistributed()
        Dim result As Double = DoPower(matrix_results, matrix_vector)
        matrix_results.Dispose()
        matrix_vector.Dispose()

        Return result

    End Function

    ''' <summary>
    ''' Computes (1-x0)^2 + 105·(x1-x0^2)^2, which is zero at (1,1).
    ''' </summary>
    Function fRosenbrock(ByVal x As Vector) As Double

        Dim term1 As Double = 1 - x(0)
        Dim term2 As Double = x(1) - x(0) * x(0)
        Return term1 * term1 + 105 * term2 * term2

    End Function

    ''' <summary>
    ''' Gradient of fRosenbrock: d/dx0 = -2(1-x0) - 420·x0·(x1-x0^2) and d/dx1 = 210·(x1-x0^2). When
    ''' f is given it is filled and returned; otherwise a new 2-element vector is created.
    ''' </summary>
    Function gRosenbrock(ByVal x As Vector, ByVal f As Vector) As Vector

        If f Is Nothing Then f = Vector.Create(2)
        Dim term1 As Double = 1 - x(0)
        Dim term2 As Double = x(1) - x(0) * x(0)
        f(0) = -2 * term1 - 420 * x(0) * term2
        f(1) = 210 * term2
        Return f

    End Function

    ''' <summary>
    ''' Runs BFGS from (-1.2, 1) using the analytic gradient and prints results to the debug output.
    ''' It returns 1 whatever the solver outcome.
    ''' </summary>
    Function RunBfgsExample() As Object

        Dim objective As New Func(Of Vector, Double)(AddressOf fRosenbrock)
        Dim gradient As New Func(Of Vector, Vector, Vector)(AddressOf gRosenbrock)
        ' Apply a quasi-Newton BFGS algorithm to the Rosenbrock function
        Dim x0 As Vector = Vector.Create(-1.2, 1.0)
        Dim solver As New QuasiNewtonOptimizer(QuasiNewtonMethod.BFGS)
        solver.InitialGuess = x0
        solver.ExtremumType = ExtremumType.Minimum
        solver.ObjectiveFunction = objective
        solver.FastGradientFunction = gradient
        solver.FindExtremum()

        Debug.Print("BFGS Method:")
        Debug.Print("  Solution: {0}", solver.Extremum)
        Debug.Print("  Estimated error: {0}", solver.EstimatedError)
        Debug.Print("  # iterations: {0}", solver.IterationsNeeded)
        Debug.Print("  # function evaluations: {0}", solver.EvaluationsNeeded)
        Debug.Print("  # gradient evaluations: {0}", solver.GradientEvaluationsNeeded)

        Return 1

    End Function

#End Region

End Module
