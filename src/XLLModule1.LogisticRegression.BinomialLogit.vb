' Fits binary-outcome regressions with the Extreme.Statistics library on an Object(,) block in
' which each row is an observation and each column a variable, the first being the dependent. Each
' Model function builds the library variables, fits either a logistic regression or a
' binomial-family, logit-link generalized linear model, and stacks a summary, a coefficient table
' and a diagnostics block into one five-column report. Each Model function also stores the fitted
' model and selected statistics in shared SAFEEconometricsGlobals fields. Each Predicted function
' calls its Model function first and then passes the model left in that global field to a
' SAFEExtreme prediction helper. That global is therefore the hand-off between the two calls, and
' every fit replaces the previous model and comparison values.
Imports Extreme.Statistics

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    
    Partial Friend Class XLLContainer
        
        
        ''' <summary>
        ''' TimeSeries column 0 is the dependent and the other columns are regressors.
        ''' VariablesNames supplies display labels in the same column order, with index 0 used for
        ''' the dependent. The result stacks three blocks, each five columns wide.
        ''' </summary>
        Public Shared Function sLogisticRegression_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object()) As Object
            Dim LogisticRegressionModelSummaryMatrix As Object(,)
            Dim GeneralDiagnosticsMatrix As Object(,)
            ' VariablesNumber counts every column, including the dependent. It therefore also
            ' equals the number of estimated parameters: one intercept plus one per regressor.
            ' ObservationsNumber is an upper bound, so the sample size is ObservationsNumber + 1.
            Dim VariablesNumber As Integer = UBound(TimeSeries, 2) + 1
            Dim ObservationsNumber As Integer = UBound(TimeSeries, 1)
            Dim ResultMatrix As Object(,) = Nothing
            ' The coefficient table has a header row, an intercept row, one row per regressor and
            ' a closing separator row, giving VariablesNumber + 2 rows. For example, 3 columns
            ' give rows 0 to 4.
            Dim LogisticRegressionMatrix As Object(,) = New Object(VariablesNumber + 1, 4) {}
            Dim IthVariableName As String
            Dim IthColumn() As Double = New Double(ObservationsNumber) {}
            Dim Variables As VariableCollection = New VariableCollection
            Dim i, j, k, l As Integer
            ' Each column is copied into IthColumn and registered under a positional name X0, X1
            ' and so on. The fit refers to variables only by these names, never by the user's
            ' labels.
            For i = 0 To VariablesNumber - 1
                For j = 0 To ObservationsNumber
                    ' Each cell is converted to Double on assignment, so a cell that does not hold
                    ' a number makes the conversion fail.
                    IthColumn(j) = TimeSeries(j, i)
                Next
                IthVariableName = "X" & i
                Variables.Add(New NumericalVariable(IthVariableName, IthColumn))
            Next
            ' Regressors are named X1 through X(VariablesNumber-1). X0 is left out here because it
            ' is passed separately as the dependent variable.
            Dim InputVariablesNames(VariablesNumber - 2) As String
            For k = 1 To VariablesNumber - 1
                InputVariablesNames(k - 1) = "X" & k
            Next
            Dim LogisticRegressionModel As Extreme.Statistics.LogisticRegressionModel = New Extreme.Statistics.LogisticRegressionModel(Variables, "X0", InputVariablesNames)
            ' Compute must run before any Parameters, Residuals or statistics are read. The fitted
            ' model is then kept in a shared global, so sLogisticRegression_Predicted can reach it
            ' after this function returns.
            LogisticRegressionModel.Compute()
            SAFEEconometricsGlobals.globalLogisticRegressionModel = LogisticRegressionModel
            
            LogisticRegressionMatrix(0, 0) = "Variable"
            LogisticRegressionMatrix(0, 1) = "Coefficient"
            LogisticRegressionMatrix(0, 2) = "Std. Error"
            LogisticRegressionMatrix(0, 3) = "z-Statistic"
            LogisticRegressionMatrix(0, 4) = "P-Value"
            Dim IthRegressorName As String
            Dim maxPValue As Double = 0.0
            LogisticRegressionMatrix(1, 0) = "C"
            ' The intercept row takes the model's first parameter, looks it up by whatever name
            ' the model gives it, and displays it as C.
            IthRegressorName = LogisticRegressionModel.Parameters(0).Name
            LogisticRegressionMatrix(1, 1) = LogisticRegressionModel.Parameters(IthRegressorName).Value
            LogisticRegressionMatrix(1, 2) = LogisticRegressionModel.Parameters(IthRegressorName).StandardError
            LogisticRegressionMatrix(1, 3) = LogisticRegressionModel.Parameters(IthRegressorName).Statistic
            LogisticRegressionMatrix(1, 4) = LogisticRegressionModel.Parameters(IthRegressorName).PValue
            ' maxPValue starts at 0 and keeps the largest p-value over the intercept and all
            ' regressors. It is published later in slot 7 of the comparison vector.
            If LogisticRegressionMatrix(1, 4) > maxPValue Then maxPValue = LogisticRegressionMatrix(1, 4)
            ' Table row l holds regressor X(l-1) and takes its label from VariablesNames(l-1), so
            ' VariablesNames needs at least VariablesNumber entries. With three columns, rows 2
            ' and 3 hold X1 and X2.
            For l = 2 To VariablesNumber
                LogisticRegressionMatrix(l, 0) = VariablesNames(l - 1)
                IthRegressorName = "X" & l - 1
                LogisticRegressionMatrix(l, 1) = LogisticRegressionModel.Parameters(IthRegressorName).Value
                LogisticRegressionMatrix(l, 2) = LogisticRegressionModel.Parameters(IthRegressorName).StandardError
                LogisticRegressionMatrix(l, 3) = LogisticRegressionModel.Parameters(IthRegressorName).Statistic
                LogisticRegressionMatrix(l, 4) = LogisticRegressionModel.Parameters(IthRegressorName).PValue
                If LogisticRegressionMatrix(l, 4) > maxPValue Then maxPValue = LogisticRegressionMatrix(l, 4)
            Next
            
            ' The summary block is 5 by 5 so it can be stacked with the other five-column blocks.
            ' Cells in columns 2 to 4 of the four label rows are filled with empty strings.
            LogisticRegressionModelSummaryMatrix = New Object(4, 4) {}
            LogisticRegressionModelSummaryMatrix(0, 0) = "Model:"
            LogisticRegressionModelSummaryMatrix(1, 0) = "Dependent Variable:"
            LogisticRegressionModelSummaryMatrix(2, 0) = "Method:"
            LogisticRegressionModelSummaryMatrix(3, 0) = "Sample:"
            LogisticRegressionModelSummaryMatrix(0, 1) = "Logistic Regression"
            LogisticRegressionModelSummaryMatrix(1, 1) = VariablesNames(0)
            LogisticRegressionModelSummaryMatrix(2, 1) = "Maximum likelihood"
            ' The sample figure is the row count of TimeSeries, which is ObservationsNumber + 1.
            LogisticRegressionModelSummaryMatrix(3, 1) = ObservationsNumber + 1
            Dim p1, p2 As Integer
            For p1 = 0 To 3
                For p2 = 2 To 4
                    LogisticRegressionModelSummaryMatrix(p1, p2) = ""
                Next
            Next
            
            ' Each separator row mirrors the column widths. Column 1 uses the longer of 21
            ' characters and the model title's length. "Logistic Regression" has 19 characters, so
            ' it gets 21 equals signs, while the 25-character binomial title gets 25.
            LogisticRegressionMatrix(VariablesNumber + 1, 0) = "====================="
            LogisticRegressionMatrix(VariablesNumber + 1, 1) = StrDup(Math.Max(CStr(LogisticRegressionModelSummaryMatrix(0, 1)).Length, 21), "=")
            LogisticRegressionMatrix(VariablesNumber + 1, 2) = "==========="
            LogisticRegressionMatrix(VariablesNumber + 1, 3) = "====================="
            LogisticRegressionMatrix(VariablesNumber + 1, 4) = "==========="
            ' The summary block closes with the same separator row, so the blocks line up when
            ' stacked.
            LogisticRegressionModelSummaryMatrix(4, 0) = "====================="
            LogisticRegressionModelSummaryMatrix(4, 1) = StrDup(Math.Max(CStr(LogisticRegressionModelSummaryMatrix(0, 1)).Length, 21), "=")
            LogisticRegressionModelSummaryMatrix(4, 2) = "==========="
            LogisticRegressionModelSummaryMatrix(4, 3) = "====================="
            LogisticRegressionModelSummaryMatrix(4, 4) = "==========="
            
            Dim residualsSquare As Object(,)
            GeneralDiagnosticsMatrix = New Object(5, 4) {}
            ' xFromVector returns the residuals as a one-column two-dimensional array indexed (i,
            ' 0). Squaring and summing those values gives the Sum Squared Resid figure.
            Dim residuals1 As Object = SAFEExtreme.xFromVector(LogisticRegressionModel.Residuals)
            residualsSquare = New Object(UBound(residuals1, 1), 0) {}
            Dim sumOfSquare As Double = 0
            For i = 0 To UBound(residuals1, 1)
                residualsSquare(i, 0) = residuals1(i, 0) ^ 2
                sumOfSquare = sumOfSquare + residualsSquare(i, 0)
            Next i
            
            ' The diagnostics block uses two label/value column pairs: labels sit in columns 0 and
            ' 3, values in columns 1 and 4, and column 2 is blank.
            GeneralDiagnosticsMatrix(0, 0) = "McFadden R-Squared"
            GeneralDiagnosticsMatrix(1, 0) = "S.D. dependent var"
            GeneralDiagnosticsMatrix(2, 0) = "Akaike inf. criterion"
            GeneralDiagnosticsMatrix(3, 0) = "Corrected-AIC"
            GeneralDiagnosticsMatrix(4, 0) = "LR statistic"
            GeneralDiagnosticsMatrix(5, 0) = "P-Value (LR)"
            GeneralDiagnosticsMatrix(0, 1) = LogisticRegressionModel.GetMcFaddenPseudoRSquared
            ' The mean and standard deviation come from the fitted model's dependent variable,
            ' which is column 0 of TimeSeries.
            GeneralDiagnosticsMatrix(1, 1) = LogisticRegressionModel.DependentVariable.StandardDeviation
            GeneralDiagnosticsMatrix(2, 1) = LogisticRegressionModel.GetAkaikeInformationCriterion()
            ' The corrected AIC receives the log-likelihood, VariablesNumber as the parameter
            ' count and ObservationsNumber + 1 as the sample size. For example, two regressors and
            ' 50 rows pass k = 3 and n = 50.
            GeneralDiagnosticsMatrix(3, 1) = sCorrectedAkaikeInformationCriterion(LogisticRegressionModel.GetLogLikelihood(), VariablesNumber, ObservationsNumber + 1)
            GeneralDiagnosticsMatrix(4, 1) = LogisticRegressionModel.GetLikelihoodRatioTest.Statistic
            GeneralDiagnosticsMatrix(5, 1) = LogisticRegressionModel.GetLikelihoodRatioTest.PValue
            GeneralDiagnosticsMatrix(0, 3) = "Mean dependent var"
            GeneralDiagnosticsMatrix(1, 3) = "S.E. of regression"
            GeneralDiagnosticsMatrix(2, 3) = "Sum Squared Resid"
            GeneralDiagnosticsMatrix(3, 3) = "Log Likelihood"
            GeneralDiagnosticsMatrix(4, 3) = "Bayesian inf. criterion"
            GeneralDiagnosticsMatrix(5, 3) = ""
            GeneralDiagnosticsMatrix(0, 4) = LogisticRegressionModel.DependentVariable.Mean
            
            ' S.E. of regression is the standard deviation of the residual column, read from the
            ' first cell of the sMxStandardDeviation result.
            GeneralDiagnosticsMatrix(1, 4) = sMxStandardDeviation(residuals1, sMissing)(0, 0)
            GeneralDiagnosticsMatrix(2, 4) = sumOfSquare
            GeneralDiagnosticsMatrix(3, 4) = LogisticRegressionModel.GetLogLikelihood()
            GeneralDiagnosticsMatrix(4, 4) = LogisticRegressionModel.GetBayesianInformationCriterion()
            GeneralDiagnosticsMatrix(5, 4) = ""
            For p1 = 0 To 5
                GeneralDiagnosticsMatrix(p1, 2) = ""
            Next
            ' Every slot of the shared comparison vector is cleared first, so values left by an
            ' earlier model cannot mix with this fit's values.
            For j = 0 To UBound(SAFEEconometricsGlobals.globalModelComparisonVector, 1)
                SAFEEconometricsGlobals.globalModelComparisonVector(j) = Nothing
            Next
            
            'ATTENTION!!!
            SAFEEconometricsGlobals.globalModelComparisonVector(0) = GeneralDiagnosticsMatrix(0, 1)
            ' Together with slot 0 above, the layout is: 0 McFadden R-squared, 2 AIC, 3 corrected
            ' AIC, 4 BIC, 7 largest p-value, 8 parameter count and 9 residual standard deviation.
            ' Slots 1, 5 and 6 stay Nothing.
            SAFEEconometricsGlobals.globalModelComparisonVector(2) = GeneralDiagnosticsMatrix(2, 1)
            SAFEEconometricsGlobals.globalModelComparisonVector(3) = GeneralDiagnosticsMatrix(3, 1)
            SAFEEconometricsGlobals.globalModelComparisonVector(4) = GeneralDiagnosticsMatrix(4, 4)
            
            SAFEEconometricsGlobals.globalModelComparisonVector(7) = maxPValue
            SAFEEconometricsGlobals.globalModelComparisonVector(8) = VariablesNumber
            SAFEEconometricsGlobals.globalModelComparisonVector(9) = GeneralDiagnosticsMatrix(1, 4)
            
            ' The blocks are stacked top to bottom: 5 summary rows, VariablesNumber + 2
            ' coefficient rows, then 6 diagnostic rows. Three columns therefore give 5 + 5 + 6 =
            ' 16 rows.
            ResultMatrix = sMxBindRows(LogisticRegressionModelSummaryMatrix, LogisticRegressionMatrix, sMissing)
            ResultMatrix = sMxBindRows(ResultMatrix, GeneralDiagnosticsMatrix, sMissing)
            Return ResultMatrix
        End Function
        
        ''' <summary>
        ''' Refits the logistic model on TimeSeries and passes it, along with any out-of-sample
        ''' regressors, to a SAFEExtreme helper, whose result is returned as is.
        ''' </summary>
        Public Shared Function sLogisticRegression_Predicted(ByVal TimeSeries As Object(,), Optional ByVal RegressorsOutOfSample As Object = sMissing) As Object
            Dim ModelMatrix As Object(,)
            Dim ObservationsNumber As Integer = UBound(TimeSeries, 1)
            Dim PredictedMatrix As Object(,)
            ' The labels are generic (Y, X1, X2, ...) because the report table is not returned
            ' from this function. The array bound is taken from dimension 1 of TimeSeries.
            Dim VariablesNames(ObservationsNumber) As String
            VariablesNames(0) = "Y"
            Dim i As Integer
            For i = 1 To ObservationsNumber
                VariablesNames(i) = "X" & i
            Next
            ' This call must come before the prediction. It refits the model and overwrites
            ' globalLogisticRegressionModel and the comparison vector, and the prediction below
            ' reads that global.
            ModelMatrix = XLLContainer.sLogisticRegression_Model(TimeSeries, VariablesNames)
            PredictedMatrix = Nothing
            ' When the optional argument is supplied it is cast to Object(,), so it must be a
            ' two-dimensional block. Otherwise the helper receives Nothing.
            If Not sIsMissing(RegressorsOutOfSample) Then
                PredictedMatrix = SAFEExtreme.xGetLogisticRegressionPredictedINandOUT(SAFEEconometricsGlobals.globalLogisticRegressionModel, CType(RegressorsOutOfSample, Object(,)))
            Else
                PredictedMatrix = SAFEExtreme.xGetLogisticRegressionPredictedINandOUT(SAFEEconometricsGlobals.globalLogisticRegressionModel, Nothing)
            End If
            Return PredictedMatrix
        End Function
        
        ''' <summary>
        ''' Same input layout and report shape as sLogisticRegression_Model, but fits a generalized
        ''' linear model instead. Its diagnostics block has four rows and omits McFadden R-squared
        ''' and the likelihood-ratio test.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_BinomialLogit_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object()) As Object
            Dim GeneralizedLinearModelSummaryMatrix As Object(,)
            Dim GeneralDiagnosticsMatrix As Object(,)
            Dim VariablesNumber As Integer = UBound(TimeSeries, 2) + 1
            Dim ObservationsNumber As Integer = UBound(TimeSeries, 1)
            Dim ResultMatrix As Object(,) = Nothing
            Dim GeneralizedLinearMatrix As Object(,) = New Object(VariablesNumber + 1, 4) {}
            Dim IthVariableName As String
            Dim IthColumn() As Double = New Double(ObservationsNumber) {}
            Dim Variables As VariableCollection = New VariableCollection
            Dim i, j, k, l As Integer
            For i = 0 To VariablesNumber - 1
                For j = 0 To ObservationsNumber
                    IthColumn(j) = TimeSeries(j, i)
                Next
                IthVariableName = "X" & i
                Variables.Add(New NumericalVariable(IthVariableName, IthColumn))
            Next
            Dim InputVariablesNames(VariablesNumber - 2) As String
            For k = 1 To VariablesNumber - 1
                InputVariablesNames(k - 1) = "X" & k
            Next
            Dim GeneralizedLinearModel As Extreme.Statistics.GeneralizedLinearModel = New Extreme.Statistics.GeneralizedLinearModel(Variables, "X0", InputVariablesNames)
            ' The family, link and intercept setting must be assigned before Compute. NoIntercept
            ' = False keeps the constant term that the C row below expects.
            GeneralizedLinearModel.ModelFamily = ModelFamily.Binomial
            GeneralizedLinearModel.LinkFunction = LinkFunction.Logit
            GeneralizedLinearModel.NoIntercept = False
            GeneralizedLinearModel.Compute()
            ' This model goes into a global separate from the logistic one, so the two fits keep
            ' their own models. Both fits still reset the shared comparison vector.
            SAFEEconometricsGlobals.globalGeneralizedLinearModel = GeneralizedLinearModel
            
            GeneralizedLinearMatrix(0, 0) = "Variable"
            GeneralizedLinearMatrix(0, 1) = "Coefficient"
            GeneralizedLinearMatrix(0, 2) = "Std. Error"
            GeneralizedLinearMatrix(0, 3) = "z-Statistic"
            GeneralizedLinearMatrix(0, 4) = "P-Value"
            Dim IthRegressorName As String
            Dim maxPValue As Double = 0.0
            GeneralizedLinearMatrix(1, 0) = "C"
            IthRegressorName = GeneralizedLinearModel.Parameters(0).Name
            GeneralizedLinearMatrix(1, 1) = GeneralizedLinearModel.Parameters(IthRegressorName).Value
            GeneralizedLinearMatrix(1, 2) = GeneralizedLinearModel.Parameters(IthRegressorName).StandardError
            GeneralizedLinearMatrix(1, 3) = GeneralizedLinearModel.Parameters(IthRegressorName).Statistic
            GeneralizedLinearMatrix(1, 4) = GeneralizedLinearModel.Parameters(IthRegressorName).PValue
            If GeneralizedLinearMatrix(1, 4) > maxPValue Then maxPValue = GeneralizedLinearMatrix(1, 4)
            ' Same row mapping as the logistic table: row l holds X(l-1) and is labelled
            ' VariablesNames(l-1).
            For l = 2 To VariablesNumber
                GeneralizedLinearMatrix(l, 0) = VariablesNames(l - 1)
                IthRegressorName = "X" & l - 1
                GeneralizedLinearMatrix(l, 1) = GeneralizedLinearModel.Parameters(IthRegressorName).Value
                GeneralizedLinearMatrix(l, 2) = GeneralizedLinearModel.Parameters(IthRegressorName).StandardError
                GeneralizedLinearMatrix(l, 3) = GeneralizedLinearModel.Parameters(IthRegressorName).Statistic
                GeneralizedLinearMatrix(l, 4) = GeneralizedLinearModel.Parameters(IthRegressorName).PValue
                If GeneralizedLinearMatrix(l, 4) > maxPValue Then maxPValue = GeneralizedLinearMatrix(l, 4)
            Next
            
            GeneralizedLinearModelSummaryMatrix = New Object(4, 4) {}
            GeneralizedLinearModelSummaryMatrix(0, 0) = "Model:"
            GeneralizedLinearModelSummaryMatrix(1, 0) = "Dependent Variable:"
            GeneralizedLinearModelSummaryMatrix(2, 0) = "Method:"
            GeneralizedLinearModelSummaryMatrix(3, 0) = "Sample:"
            ' This 25-character title widens the column-1 separators below to 25 equals signs.
            GeneralizedLinearModelSummaryMatrix(0, 1) = "Binomial-logit regression"
            GeneralizedLinearModelSummaryMatrix(1, 1) = VariablesNames(0)
            GeneralizedLinearModelSummaryMatrix(2, 1) = "Maximum likelihood"
            GeneralizedLinearModelSummaryMatrix(3, 1) = ObservationsNumber + 1
            Dim p1, p2 As Integer
            For p1 = 0 To 3
                For p2 = 2 To 4
                    GeneralizedLinearModelSummaryMatrix(p1, p2) = ""
                Next
            Next
            
            GeneralizedLinearMatrix(VariablesNumber + 1, 0) = "====================="
            GeneralizedLinearMatrix(VariablesNumber + 1, 1) = StrDup(Math.Max(CStr(GeneralizedLinearModelSummaryMatrix(0, 1)).Length, 21), "=")
            GeneralizedLinearMatrix(VariablesNumber + 1, 2) = "==========="
            GeneralizedLinearMatrix(VariablesNumber + 1, 3) = "====================="
            GeneralizedLinearMatrix(VariablesNumber + 1, 4) = "==========="
            GeneralizedLinearModelSummaryMatrix(4, 0) = "====================="
            GeneralizedLinearModelSummaryMatrix(4, 1) = StrDup(Math.Max(CStr(GeneralizedLinearModelSummaryMatrix(0, 1)).Length, 21), "=")
            GeneralizedLinearModelSummaryMatrix(4, 2) = "==========="
            GeneralizedLinearModelSummaryMatrix(4, 3) = "====================="
            GeneralizedLinearModelSummaryMatrix(4, 4) = "==========="
            
            Dim residualsSquare As Object(,)
            ' Four diagnostic rows instead of six make the stacked result 5 + (VariablesNumber +
            ' 2) + 4 rows, two fewer than the logistic report.
            GeneralDiagnosticsMatrix = New Object(3, 4) {}
            Dim residuals1 As Object = SAFEExtreme.xFromVector(GeneralizedLinearModel.Residuals)
            residualsSquare = New Object(UBound(residuals1, 1), 0) {}
            Dim sumOfSquare As Double = 0
            For i = 0 To UBound(residuals1, 1)
                residualsSquare(i, 0) = residuals1(i, 0) ^ 2
                sumOfSquare = sumOfSquare + residualsSquare(i, 0)
            Next i
            
            GeneralDiagnosticsMatrix(0, 0) = "S.D. dependent var"
            GeneralDiagnosticsMatrix(1, 0) = "Akaike inf. criterion"
            GeneralDiagnosticsMatrix(2, 0) = "Corrected-AIC"
            GeneralDiagnosticsMatrix(3, 0) = "Bayesian inf. criterion"
            GeneralDiagnosticsMatrix(0, 1) = GeneralizedLinearModel.DependentVariable.StandardDeviation
            GeneralDiagnosticsMatrix(1, 1) = GeneralizedLinearModel.GetAkaikeInformationCriterion()
            ' Uses the same parameter count and sample size as the logistic version:
            ' VariablesNumber and ObservationsNumber + 1.
            GeneralDiagnosticsMatrix(2, 1) = sCorrectedAkaikeInformationCriterion(GeneralizedLinearModel.GetLogLikelihood(), VariablesNumber, ObservationsNumber + 1)
            GeneralDiagnosticsMatrix(3, 1) = GeneralizedLinearModel.GetBayesianInformationCriterion()
            GeneralDiagnosticsMatrix(0, 3) = "Mean dependent var"
            GeneralDiagnosticsMatrix(1, 3) = "S.E. of regression"
            GeneralDiagnosticsMatrix(2, 3) = "Sum Squared Resid"
            GeneralDiagnosticsMatrix(3, 3) = "Log Likelihood"
            GeneralDiagnosticsMatrix(0, 4) = GeneralizedLinearModel.DependentVariable.Mean
            
            GeneralDiagnosticsMatrix(1, 4) = sMxStandardDeviation(residuals1, sMissing)(0, 0)
            GeneralDiagnosticsMatrix(2, 4) = sumOfSquare
            GeneralDiagnosticsMatrix(3, 4) = GeneralizedLinearModel.GetLogLikelihood()
            
            ' Column 2 is the blank spacer between the two label/value pairs.
            For p1 = 0 To 3
                GeneralDiagnosticsMatrix(p1, 2) = ""
            Next
            ' Clears any values left by a previous fit, including the McFadden slot, which this
            ' model never fills.
            For j = 0 To UBound(SAFEEconometricsGlobals.globalModelComparisonVector, 1)
                SAFEEconometricsGlobals.globalModelComparisonVector(j) = Nothing
            Next
            
            'ATTENTION!!!
            SAFEEconometricsGlobals.globalModelComparisonVector(2) = GeneralDiagnosticsMatrix(1, 1)
            ' AIC, corrected AIC and BIC land in slots 2 to 4, the same positions the logistic
            ' version uses. Slots 7 to 9 also match, while slot 0 stays Nothing.
            SAFEEconometricsGlobals.globalModelComparisonVector(3) = GeneralDiagnosticsMatrix(2, 1)
            SAFEEconometricsGlobals.globalModelComparisonVector(4) = GeneralDiagnosticsMatrix(3, 1)
            
            SAFEEconometricsGlobals.globalModelComparisonVector(7) = maxPValue
            SAFEEconometricsGlobals.globalModelComparisonVector(8) = VariablesNumber
            SAFEEconometricsGlobals.globalModelComparisonVector(9) = GeneralDiagnosticsMatrix(1, 4)
            
            ' The stacking order is the same as in the logistic report: summary, coefficients,
            ' then diagnostics.
            ResultMatrix = sMxBindRows(GeneralizedLinearModelSummaryMatrix, GeneralizedLinearMatrix, sMissing)
            ResultMatrix = sMxBindRows(ResultMatrix, GeneralDiagnosticsMatrix, sMissing)
            Return ResultMatrix
        End Function
        
        ''' <summary>
        ''' Mirrors sLogisticRegression_Predicted for the binomial-logit model. It refits on
        ''' TimeSeries and then predicts from globalGeneralizedLinearModel.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_BinomialLogit_Predicted(ByVal TimeSeries As Object(,), Optional ByVal RegressorsOutOfSample As Object = sMissing) As Object
            Dim ModelMatrix As Object(,)
            Dim ObservationsNumber As Integer = UBound(TimeSeries, 1)
            Dim PredictedMatrix As Object(,)
            Dim VariablesNames(ObservationsNumber) As String
            VariablesNames(0) = "Y"
            Dim i As Integer
            For i = 1 To ObservationsNumber
                VariablesNames(i) = "X" & i
            Next
            ' Must run first, because it refreshes globalGeneralizedLinearModel, which the helper
            ' below reads. It also resets the shared comparison vector.
            ModelMatrix = XLLContainer.sGeneralizedLinearRegression_BinomialLogit_Model(TimeSeries, VariablesNames)
            PredictedMatrix = Nothing
            ' The out-of-sample block is cast to Object(,) when supplied; otherwise Nothing is
            ' passed to the helper.
            If Not sIsMissing(RegressorsOutOfSample) Then
                PredictedMatrix = SAFEExtreme.xGetGeneralizedLinearRegression_BinomialLogitPredictedINandOUT(SAFEEconometricsGlobals.globalGeneralizedLinearModel, CType(RegressorsOutOfSample, Object(,)))
            Else
                PredictedMatrix = SAFEExtreme.xGetGeneralizedLinearRegression_BinomialLogitPredictedINandOUT(SAFEEconometricsGlobals.globalGeneralizedLinearModel, Nothing)
            End If
            Return PredictedMatrix
        End Function
    End Class
    
End Class
