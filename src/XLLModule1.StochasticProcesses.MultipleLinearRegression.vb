Imports AddinExpress.MSO
Imports Extreme.Statistics

Partial Public Class XLLModule1

    Inherits ADXXLLModule

#Region "Embedded Code"
    Partial Friend Class XLLContainer

#Region "Calculate Geometric Mean Reversion Parameters"
        Public Shared Function sFIT_GeometricMeanReversionProcess(PriceSeries() As Object) As Object
            'Description:   Estimates the parameters of a-   Geometric Mean Reversion Process (GMRP)
            '               given in the form:    dP = alpha P dt + sigma P dz, with specific frequency of sampling
            '               of the prices. Prices should follow a Geometric Mean Reversion Process,
            '               for the ratio Pt/Pt-1 to be also a-propriately distributed
            'Input:         X - y1, y2, ..., yn: An array of prices following the Geometric
            '                   Mean Reversion Process
            '               ... Any additional input is currently agnored
            Dim c As Object
            Dim mu As Double, sigma As Double, stderr As Double
            Dim b As Double, kappa As Double, theta As Double
            Dim rnk As Double
            Dim i As Integer
            Dim ReturnSeries() As Object

            'NOTES: GMRP needs a Vasicek process representation.
            'Adjusting the order of the Log Price Ratios to (PT/Pt-1,...,P2/P1) instead of
            '(P2/P1,...,PT/PT-1) is half way from the calculation trick.
            'The Trick is the calculation of EX and VarX. In the VB macro the calculation
            'changes if we assume a randomly selected data point (e.g. reversed set) against
            'the last observed data point. Excel assumes 1st observation, instead of last.
            'We way assume a randomly selected one though, and possibly that is a reason
            'why there is always some discrepancy between "random" realizations.
            'We can not tell which is the "best approximation" of the expected value and var,
            'since we are not comparing with the 2nd Exact distribution of EX and VarX, which
            'should be available at this point.

            'Using Belkacem Abdous, GMRP to GBM
            Dim LogReturnsSeries() As Object
            ' n prices give n − 1 log returns, where return i − 1 = ln(P(i)/P(i−1)). Example: 100
            ' then 110 gives 0.0953. Prices must be positive.
            ReDim LogReturnsSeries(UBound(PriceSeries) - 1)
            For i = 1 To UBound(PriceSeries)
                LogReturnsSeries(i - 1) = Math.Log(PriceSeries(i) / PriceSeries(i - 1))
            Next i

            'Calculate the regression parameters
            Dim LaggedLogReturnsSeries() As Object
            ReDim LaggedLogReturnsSeries(UBound(PriceSeries) - 1)
            ' Holds log prices, not returns: ln(P(i)) is the level at the start of the interval of
            ' return i, aligned index by index with LogReturnsSeries.
            For i = 0 To UBound(PriceSeries) - 1
                LaggedLogReturnsSeries(i) = Math.Log(PriceSeries(i))
            Next i
            ' With one regressor LINEST returns a 5x2 block. Row 0 holds slope then intercept, and
            ' row 2 holds R² then the standard error of the y estimate. The reads below take that
            ' layout as 0-based.
            c = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Linest, LogReturnsSeries, LaggedLogReturnsSeries, True, True)
            mu = c(0, 1)              'mu is the estimator of the parameter sigma - stdev(LogRet) adjusted for trading days only.
            b = c(0, 0)
            stderr = c(2, 1)

            ' With kappa = 1 it drops out of theta and sigma.
            kappa = 1
            ' b must be nonzero: these are Double operations, so b = 0 gives infinity or NaN, not
            ' an exception. Example: mu = 0.05, stderr = 0.02, b = −0.01 gives (0.05 +
            ' 0.0004/1.99)/0.01 = 5.0201, so rnk ≈ 151.4.
            rnk = Math.Exp((mu + (stderr ^ 2) / (2 + b)) / (-b))

            ' Needs b > −1 and rnk ≠ 1. Example continued: −ln(0.99) = 0.01005 and rnk/ln(rnk) ≈
            ' 30.16, so theta ≈ 0.000333.
            theta = -Math.Log(b + 1) / (rnk / (Math.Log(rnk)) * kappa)
            ' Numerator and denominator change sign together, so the ratio is positive for b > −1,
            ' b ≠ 0, and b = 0 gives 0/0 = NaN. Example: −0.0201/−0.0199 ≈ 1.010, sqrt ≈ 1.005, so
            ' sigma ≈ 0.0201.
            sigma = stderr * ((2 * Math.Log(b + 1) / ((b + 1) ^ 2 - 1) * kappa) ^ (0.5))

            ' A single row, so an array formula shows rnk, theta, sigma, stderr left to right.
            Dim ReturnsArray(0, 3) As Object
            ReturnsArray(0, 0) = rnk
            ReturnsArray(0, 1) = theta
            ReturnsArray(0, 2) = sigma
            ReturnsArray(0, 3) = stderr

            Return ReturnsArray

        End Function
#End Region

#Region "Simulate Geometric Mean Reversion Process"
        ''' <summary>
        ''' Volatile makes Excel recompute this cell on every recalculation, so each recalculation
        ''' draws a new value.
        ''' </summary>
        Public Shared Function sRAND_GeometricCurveReversionProcess(LastPrice As Double, LongRunAverage As Double, MeanReversionRate As Double, ReturnsStandardDeviation As Double, dt As Double, ErrorStandardDeviation As Double, CurvePoint As Double)
            ''Description:   Returns the next value Xt, simulating a Geometric Mean Reversion process
            ''               which is defined as follows:
            ''               dPt = Lambda(t) * Pt * dt, where Lambda(t) = (a/t)^b - (c/t)^b,
            ''               the sum of two deterministic power law functions for variable t
            ''Inputs:        LastPrice - Pt-1, The value of the process at time (t-1)
            ''                   LongRunAverage - Maximum of Pt, the process tends to reach this value (practically comprises the Mean Reversion trend to the log of its initial value)
            ''                   MeanReversionRate - Lambda(t)
            ''                   ReturnsStandardDeviation - Standard Deviation of the increments
            ''                   dt - time increment
            ''                   ErrorStandardDeviation - Standard Deviation of the error changes
            ''                   CurvePoint - currently not used
            ''Dependencies:  Math.Log, Math.Exp, Math.Pow, sRAND_StandardNormal
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim LastSimulatedVar As Double
            Dim LongRunAverage_a As Double
            Dim MeanReversionRate_b As Double
            Dim ReturnsVolatility As Double
            Dim ErrorVolatility As Double
            Dim dtime As Double
            Dim dz2 As Double
            'In the vasicek process, the mean reversion level can be negative
            LongRunAverage_a = LongRunAverage
            MeanReversionRate_b = MeanReversionRate
            ' Scales per-unit-time deviations to one step. Example: 0.2 with dt = 1/252 gives 0.2
            ' × 0.0630 = 0.0126.
            ReturnsVolatility = ReturnsStandardDeviation * (dt ^ (0.5))
            ErrorVolatility = ErrorStandardDeviation * (dt ^ (0.5))
            dtime = dt

            ' The only random term. ReturnsVolatility enters only through the drift correction.
            dz2 = sRAND_StandardNormal(sMissing) * ErrorVolatility


            'Using the Vasicek process for the Log of the process
            LastSimulatedVar = Math.Exp((Math.Log(CurvePoint) - ((ReturnsVolatility ^ 2) / 2) / (MeanReversionRate_b * (CurvePoint / Math.Log(CurvePoint)))) _
                * (1 - Math.Exp(-MeanReversionRate_b * (CurvePoint / Math.Log(CurvePoint)) * dtime)) _
                + Math.Log(LastPrice) * Math.Exp(-MeanReversionRate_b * (CurvePoint / Math.Log(CurvePoint)) * dt) + dz2)


            ' The effective reversion speed above is MeanReversionRate × CurvePoint /
            ' ln(CurvePoint). Passing the fitted theta as MeanReversionRate and rnk as CurvePoint
            ' makes it equal −ln(1 + b). CurvePoint must be positive and not 1, and LastPrice
            ' positive, or the logs give NaN or infinity. The result is an exponential, so it is
            ' positive for finite inputs.
            Return LastSimulatedVar

        End Function
#End Region

#Region "Calculate Parameters of Geometric Mean Reversion Process"
        ''' <summary>
        ''' Body matches sFIT_GeometricMeanReversionProcess line for line, so both return the same
        ''' row for the same prices. Edit both together.
        ''' </summary>
        Public Shared Function sFIT_GeometricCurveReversionProcess(PriceSeries() As Object) As Object
            'Description:   Estimates the parameters of a-   Geometric Mean Reversion Process (GMRP)
            '               given in the form:    dP = alpha P dt + sigma P dz, with specific frequency of sampling
            '               of the prices. Prices should follow a Geometric Mean Reversion Process,
            '               for the ratio Pt/Pt-1 to be also a-propriately distributed
            'Input:         X - y1, y2, ..., yn: An array of prices following the Geometric
            '                   Mean Reversion Process
            '               ... Any additional input is currently agnored
            Dim c As Object
            Dim mu As Double, sigma As Double, stderr As Double
            Dim b As Double, kappa As Double, theta As Double
            Dim rnk As Double
            Dim i As Integer
            Dim ReturnSeries() As Object

            'NOTES: GMRP needs a Vasicek process representation.
            'Adjusting the order of the Log Price Ratios to (PT/Pt-1,...,P2/P1) instead of
            '(P2/P1,...,PT/PT-1) is half way from the calculation trick.
            'The Trick is the calculation of EX and VarX. In the VB macro the calculation
            'changes if we assume a randomly selected data point (e.g. reversed set) against
            'the last observed data point. Excel assumes 1st observation, instead of last.
            'We way assume a randomly selected one though, and possibly that is a reason
            'why there is always some discrepancy between "random" realizations.
            'We can not tell which is the "best approximation" of the expected value and var,
            'since we are not comparing with the 2nd Exact distribution of EX and VarX, which
            'should be available at this point.

            'Using Belkacem Abdous, GMRP to GBM
            Dim LogReturnsSeries() As Object
            ReDim LogReturnsSeries(UBound(PriceSeries) - 1)
            For i = 1 To UBound(PriceSeries)
                LogReturnsSeries(i - 1) = Math.Log(PriceSeries(i) / PriceSeries(i - 1))
            Next i

            'Calculate the regression parameters
            Dim LaggedLogReturnsSeries() As Object
            ReDim LaggedLogReturnsSeries(UBound(PriceSeries) - 1)
            For i = 0 To UBound(PriceSeries) - 1
                LaggedLogReturnsSeries(i) = Math.Log(PriceSeries(i))
            Next i
            c = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Linest, LogReturnsSeries, LaggedLogReturnsSeries, True, True)
            mu = c(0, 1)              'mu is the estimator of the parameter sigma - stdev(LogRet) adjusted for trading days only.
            b = c(0, 0)
            stderr = c(2, 1)

            kappa = 1
            rnk = Math.Exp((mu + (stderr ^ 2) / (2 + b)) / (-b))

            theta = -Math.Log(b + 1) / (rnk / (Math.Log(rnk)) * kappa)
            sigma = stderr * ((2 * Math.Log(b + 1) / ((b + 1) ^ 2 - 1) * kappa) ^ (0.5))

            Dim ReturnsArray(0, 3) As Object
            ReturnsArray(0, 0) = rnk
            ReturnsArray(0, 1) = theta
            ReturnsArray(0, 2) = sigma
            ReturnsArray(0, 3) = stderr

            Return ReturnsArray
        End Function
#End Region

#Region "Econometrics: Multiple Linear Regression Model, Specification and Estimation"
        Public Shared Function sMultipleLinearRegression_Model(TimeSeries(,) As Object,
                                                         ParamArray VariablesNames() As Object) As Object

            'Introduction:  Generates an Multiple Linear Regression Model given a set of samples-
            '               for the dependent and independent variables of the Linear Regression.
            'Inputs:        TimeSeries - (y1,x12,x13,...x1n;y2,x22,x23,...,x2n;...,ym,xm2,xm3,...,xmn), m X n matrix where
            '               yi is the ith observation of the dependent variable and xij is the ith observation
            '               of the jth predictor (independent variable). The first column is the observations
            '               of the dependent variable, while the predictors' observations can be within a
            '               single column or in successive columns (the vectors of the independent variables).
            '               The elements of TimeSeries (Var1(T), Var2(T),...,VarN(T)) contains 1 to N columns
            '               of timeseries, including (if N is more than 1, 1 <= N) the first column
            '               which represents the dependent timeseries (Var(T)).
            '               VariablesNames - A one-dimensional array of N elements giving the names of the
            '               variables of the Regression (Ycf, X1, X2, ..., Xn)
            '
            'Notes:         All inputs should be a-propriately checked by the sFndBestMultipleLinearRegressionSpecification
            '               function before being forwarded for evaluation here.
            '               All inputs should have already been checked and either they
            '               have default values, if they are optional, and ready for use
            '               in the function body.
            '
            'Returns:       sMultipleLinearRegression_Model - An object containing the following
            '               The Regression Equation | Coefficients | Std. Error | t-Statistic | Prob.
            '               X1,...,Xn           Coefficients
            '               ===
            '               Mean dependent var              Mean dependent var
            '               S.D. dependent var              S.D. dependent var
            '               S.E. of regression              Akaike inf. criterion
            '               Sum squared resid               Corrected-AIC
            '               Log likelihood                  Bayesian inf. criterion
            '               F-statistic                     Hannan-Quinn criterion
            '               Prob (F-statistic)              Durbin-Watson stat
            '
            'Dependencies: sFndBestMultipleLinearRegressionSpecification <- relies upon this function
            '
            Dim b As Double, i As Integer, j As Integer, d As Integer
            Dim RetArr_Reg(,), RetArr_Var_Std_Err(,) As Object
            Dim RetArr_Reg_Results(,) As Object
            Dim x() As String                                   'The Variables Collection "language"
            ' m is the column upper bound (m regressors after the dependent column 0), and n is
            ' the row upper bound (n + 1 observations). TimeSeries is read as 0-based.
            Dim m As Integer = UBound(TimeSeries, 2)
            Dim n As Integer = UBound(TimeSeries, 1)


            RetArr_Reg = Nothing
            ReDim RetArr_Var_Std_Err(m + 1, 4)

            Dim x0 As String

            Dim TimeSeriesVariable As NumericalVariable
            Dim k As Integer

            'Initializes the Variables
            Dim values(n) As Double
            Dim Vars As New VariableCollection()
            For k = 0 To (m)            'Switches to Var+1 to be in line with Math outside Excel
                For j = 0 To (n)  'Scans through all n+1 data entries
                    values(j) = TimeSeries(j, k)
                Next j
                x0 = ("X" & k)
                Vars.Add(New NumericalVariable(x0, values))             'Declare-Initialize
            Next k

            'Initializes the Variables names
            ReDim x(m - 1)
            For k = 1 To (m)
                x((k - 1)) = ("X" & k)
            Next k

            'Creates the multiple linear regression model
            Dim MultipleLinearRegression As New LinearRegressionModel(Vars, "X0", x)
            ' No constant term is fitted, and Parameters holds only X1..Xm. An intercept needs a
            ' column of ones among the regressors.
            MultipleLinearRegression.NoIntercept = True
            MultipleLinearRegression.Compute()
            ' sMultipleLinearRegression_Predicted reads the fitted model from this global right
            ' after this call, so any later regression overwrites the model it will use.
            SAFEEconometricsGlobals.globalMultipleLinearRegressionModel = MultipleLinearRegression

            'Fills up the regression statistics
            RetArr_Var_Std_Err(0, 0) = "Variable"
            RetArr_Var_Std_Err(0, 1) = "Coefficient"
            RetArr_Var_Std_Err(0, 2) = "Std. Error"
            RetArr_Var_Std_Err(0, 3) = "t-Statistic"
            RetArr_Var_Std_Err(0, 4) = "P-Value"
            ' Ends as the largest regressor p-value, stored at comparison slot 7.
            Dim maxStarPVal As Double = 0


            'Prepare the demand date into the model structure
            For j = 1 To m
                'Populates the VariablesNames for each regressor's value
                RetArr_Var_Std_Err(j, 0) = VariablesNames(j)
                'Populates the calculated variables
                x0 = ("X" & j)
                RetArr_Var_Std_Err(j, 1) = MultipleLinearRegression.Parameters(x0).Value
                RetArr_Var_Std_Err(j, 2) = MultipleLinearRegression.Parameters(x0).StandardError
                RetArr_Var_Std_Err(j, 3) = MultipleLinearRegression.Parameters(x0).Statistic
                RetArr_Var_Std_Err(j, 4) = MultipleLinearRegression.Parameters(x0).PValue
                If RetArr_Var_Std_Err(j, 4) > maxStarPVal Then maxStarPVal = RetArr_Var_Std_Err(j, 4)
            Next j

            'Prepare the Regression Equation
            ReDim RetArr_Reg(4, 4)
            RetArr_Reg(0, 0) = "Model:"
            RetArr_Reg(1, 0) = "Dependent Variable:"
            RetArr_Reg(2, 0) = "Method:"
            RetArr_Reg(3, 0) = "Sample:"

            RetArr_Reg(0, 1) = "Linear Regression"
            RetArr_Reg(1, 1) = VariablesNames(0)
            RetArr_Reg(2, 1) = "Least Squares"
            RetArr_Reg(3, 1) = (n + 1)

            For i = 0 To 3
                For j = 2 To 4
                    RetArr_Reg(i, j) = ""
                Next j
            Next i

            RetArr_Var_Std_Err(m + 1, 0) = "====================="
            ' Column 1 is at least 21 characters wide, or wider if the model name is longer. Both
            ' separator rows use the same rule so the stacked columns line up.
            RetArr_Var_Std_Err(m + 1, 1) = StrDup(Math.Max(CStr(RetArr_Reg(0, 1)).Length, 21), "=")
            RetArr_Var_Std_Err(m + 1, 2) = "==========="
            RetArr_Var_Std_Err(m + 1, 3) = "====================="
            RetArr_Var_Std_Err(m + 1, 4) = "==========="

            RetArr_Reg(4, 0) = "====================="
            RetArr_Reg(4, 1) = StrDup(Math.Max(CStr(RetArr_Reg(0, 1)).Length, 21), "=")
            RetArr_Reg(4, 2) = "==========="
            RetArr_Reg(4, 3) = "====================="
            RetArr_Reg(4, 4) = "==========="

            'Prepare the Regression Manufactured Table
            ReDim RetArr_Reg_Results(6, 4)

            RetArr_Reg_Results(0, 0) = "R-Squared"
            RetArr_Reg_Results(1, 0) = "Adjusted R-Squared"
            RetArr_Reg_Results(2, 0) = "S.E. of regression"
            RetArr_Reg_Results(3, 0) = "Sum Squared Resid"
            RetArr_Reg_Results(4, 0) = "Log Likelihood"
            RetArr_Reg_Results(5, 0) = "F-Statistic"
            RetArr_Reg_Results(6, 0) = "Prob (F-Statistic)"

            RetArr_Reg_Results(0, 1) = MultipleLinearRegression.RSquared
            RetArr_Reg_Results(1, 1) = MultipleLinearRegression.AdjustedRSquared
            RetArr_Reg_Results(2, 1) = MultipleLinearRegression.StandardError
            RetArr_Reg_Results(3, 1) = MultipleLinearRegression.ResidualSumOfSquares
            RetArr_Reg_Results(4, 1) = MultipleLinearRegression.GetLogLikelihood()
            RetArr_Reg_Results(5, 1) = MultipleLinearRegression.FStatistic
            ' Upper-tail probability of the F statistic with m and n + 1 − m degrees of freedom.
            RetArr_Reg_Results(6, 1) = 1 - sCDF_F(MultipleLinearRegression.FStatistic, m, (n + 1 - m))

            'Prepare the Regression Information Criteria table
            RetArr_Reg_Results(0, 3) = "Mean dependent var"
            RetArr_Reg_Results(1, 3) = "S.D. dependent var"
            RetArr_Reg_Results(2, 3) = "Akaike inf. criterion"
            RetArr_Reg_Results(3, 3) = "Corrected-AIC"
            RetArr_Reg_Results(4, 3) = "Bayesian inf. criterion"
            RetArr_Reg_Results(5, 3) = "Hannan-Quinn criterion"
            RetArr_Reg_Results(6, 3) = "Durbin-Watson stat"

            RetArr_Reg_Results(0, 4) = MultipleLinearRegression.DependentVariable.Mean
            RetArr_Reg_Results(1, 4) = MultipleLinearRegression.DependentVariable.StandardDeviation
            RetArr_Reg_Results(2, 4) = MultipleLinearRegression.GetAkaikeInformationCriterion()
            ' Passes the log likelihood, m parameters and n + 1 observations.
            RetArr_Reg_Results(3, 4) = sCorrectedAkaikeInformationCriterion(MultipleLinearRegression.GetLogLikelihood(), m, (n + 1))
            RetArr_Reg_Results(4, 4) = MultipleLinearRegression.GetBayesianInformationCriterion()
            RetArr_Reg_Results(5, 4) = sHannanQuinnInformationCriterion(MultipleLinearRegression.GetLogLikelihood(), m, (n + 1))
            RetArr_Reg_Results(6, 4) = MultipleLinearRegression.GetDurbinWatsonStatistic()


            For i = 0 To 6
                RetArr_Reg_Results(i, 2) = ""
            Next i

            ' Clears every slot first so slots beyond those set below keep nothing from a previous
            ' model.
            For i = 0 To UBound(SAFEEconometricsGlobals.globalModelComparisonVector)
                SAFEEconometricsGlobals.globalModelComparisonVector(i) = Nothing         'Empty the content into the current global model "language"
            Next i


            ' Slot order is fixed and read by index, so keep it when adding statistics.
            SAFEEconometricsGlobals.globalModelComparisonVector(0) = RetArr_Reg_Results(0, 1)      'R^2
            SAFEEconometricsGlobals.globalModelComparisonVector(1) = RetArr_Reg_Results(1, 1)      'Adj_R^2
            SAFEEconometricsGlobals.globalModelComparisonVector(2) = RetArr_Reg_Results(2, 4)      'AIC
            SAFEEconometricsGlobals.globalModelComparisonVector(3) = RetArr_Reg_Results(3, 4)      'cAIC
            SAFEEconometricsGlobals.globalModelComparisonVector(4) = RetArr_Reg_Results(4, 4)      'BIC
            SAFEEconometricsGlobals.globalModelComparisonVector(5) = RetArr_Reg_Results(5, 4)      'HQIC
            SAFEEconometricsGlobals.globalModelComparisonVector(6) = RetArr_Reg_Results(6, 1)      'F-test p-value
            SAFEEconometricsGlobals.globalModelComparisonVector(7) = maxStarPVal                   'PAR: Beta ("Coefficients") Max PValue
            SAFEEconometricsGlobals.globalModelComparisonVector(8) = m                             'PARC: Beta ("Coefficients") Count
            SAFEEconometricsGlobals.globalModelComparisonVector(9) = RetArr_Reg_Results(2, 1)      'SE


            'Vertically appends the regression variables statistics to the regression summary
            RetArr_Reg = sMxBindRows(RetArr_Reg, RetArr_Var_Std_Err, sMissing)
            'Vertically appends the regression statistics to the variables statistics
            RetArr_Reg = sMxBindRows(RetArr_Reg, RetArr_Reg_Results, sMissing)


                ' With m = 2 the result has 5 + (1 + 2 + 1) + 7 = 16 rows of 5 columns. All three
                ' blocks are 5 columns wide so they can be stacked.
                Return RetArr_Reg
        End Function
#End Region

#Region "Regression: Algorithms, Estimation and Forecast"
        Public Shared Function sMultipleLinearRegression_Predicted(TimeSeries(,) As Object,
                                                 Optional RegressorsOutOfSample As Object = sMissing) As Object
            'TimeSeries will either comprise 2 or more columns.
            'RegressorsOutOfSample enables the user to estimate predicted values for the dependent random variable
            'Var1, using values of the Var2 which do not exist within TimeSeries.
            Dim j As Integer
            Dim VariablesNames() As String
            Dim LinearRegressionArray(,) As Object
            Dim LinearRegressionPredicted(,) As Object

            j = UBound(TimeSeries, 1)
            ReDim VariablesNames(j)
            VariablesNames(0) = "Y"
            ' A For loop evaluates its end value once on entry, so using j as both counter and
            ' bound runs from 1 to the row upper bound read above.
            For j = 1 To (j)
                VariablesNames(j) = ("X" & j)
            Next j

            'Print the linear regression summary output with the coefficients, std errors, t-Stat, p-value, etc.
            LinearRegressionArray = sMultipleLinearRegression_Model(TimeSeries, VariablesNames)
            LinearRegressionPredicted = Nothing
            ' When out-of-sample regressors are omitted, Nothing is passed rather than the
            ' sentinel.
            If sIsMissing(RegressorsOutOfSample) = False Then
                LinearRegressionPredicted = SAFEExtreme.xGetLinearRegressionPredictedINandOUT(SAFEEconometricsGlobals.globalMultipleLinearRegressionModel, RegressorsOutOfSample)
            Else
                LinearRegressionPredicted = SAFEExtreme.xGetLinearRegressionPredictedINandOUT(SAFEEconometricsGlobals.globalMultipleLinearRegressionModel, Nothing)
            End If

            ' Only the predicted values are returned and the summary in LinearRegressionArray is
            ' discarded. The model call is still required because it stores the model that is read
            ' here.
            Return LinearRegressionPredicted

        End Function
#End Region

    End Class
#End Region

End Class
