Imports System.Linq
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Extreme.Statistics

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Friend Partial Class XLLContainer

        ''' <summary>
        ''' Fits a binomial probit model with column 0 of TimeSeries as the regressand and the other
        ''' columns as regressors, keeps it in globalGeneralizedLinearModel and returns the
        ''' formatted output table.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_BinomialProbit_Model(TimeSeries As Object(,), VariablesNames As Object()) As Object

            Dim ResultReturn(,) = Nothing

            Dim NumberOfColumns = UBound(TimeSeries, 2) + 1
            ' One header row, one row for the constant, one per regressor and a closing separator
            ' row: 3 input columns give 5 rows.
            Dim ResultOutput(,) = New Object(NumberOfColumns + 1, 5 - 1) {}
            ' NumberOfRows is the last row index, not the count; the count is NumberOfRows + 1, as
            ' used for the sample size and the corrected AIC.
            Dim NumberOfRows = UBound(TimeSeries, 1)

            ' We move the series in the with-constant equation to an array (not passing through Excel cells) and add the series to
            ' the VariableCollection
            Dim TimeSeriesDimension As Double()
            Dim TimeSeriesName As String
            ReDim TimeSeriesDimension(NumberOfRows)
            Dim variables As New [VariableCollection]()
            For j As Integer = 0 To NumberOfColumns - 1
                ' We fill the array TimeSeriesDimension with the values
                For i As Integer = 0 To NumberOfRows
                    ' Cells are converted to Double implicitly; a value that cannot be converted
                    ' ends the function with an exception.
                    TimeSeriesDimension(i) = TimeSeries(i, j)
                Next
                ' The regressand is X0 and the regressors X1 onward; the coefficient loop looks
                ' parameters up by the same "X" & index names, so both must stay in step.
                TimeSeriesName = "X" & j
                variables.Add(New NumericalVariable(TimeSeriesName, TimeSeriesDimension))
            Next j

            ' We form the array of names for the regressors 
            Dim SeriesNames As String()
            ' With a single input column this array is empty and no regressor rows are written
            ' below.
            ReDim SeriesNames(NumberOfColumns - 2)
            For k As Integer = 1 To NumberOfColumns - 1
                SeriesNames(k - 1) = "X" & k
            Next

            ' We form the Extreme Generalized Linear Model object
            Dim BinomialLogistic As New GeneralizedLinearModel(variables, "X0", SeriesNames)
            BinomialLogistic.ModelFamily = Extreme.Statistics.ModelFamily.Binomial
            BinomialLogistic.LinkFunction = Extreme.Statistics.LinkFunction.Probit
            BinomialLogistic.NoIntercept = False
            ' Compute runs before the global model is replaced, so if fitting throws,
            ' globalGeneralizedLinearModel still holds the previous model.
            BinomialLogistic.Compute()

            ' Transfer the Extreme model to the global Extreme model variable
            globalGeneralizedLinearModel = BinomialLogistic

            ' We build the first after-equation output part with the coefficients of the model
            ResultOutput(0, 0) = "Variable"
            ResultOutput(0, 1) = "Coefficient"
            ResultOutput(0, 2) = "Std. Error"
            ResultOutput(0, 3) = "z-Statistic"
            ResultOutput(0, 4) = "P-Value"

            ' We keep track of the largest P-value of the coefficients
            Dim MaxLenghtOfVariableNames = 0.0#

            Dim DblAux As String
            ' ...row for the constant
            ResultOutput(1, 0) = "C"
            ' The constant is taken as parameter 0; its name is read from the model instead of
            ' being assumed.
            DblAux = BinomialLogistic.Parameters(0).Name
            ResultOutput(1, 1) = BinomialLogistic.Parameters(DblAux).Value
            ResultOutput(1, 2) = BinomialLogistic.Parameters(DblAux).StandardError
            ResultOutput(1, 3) = BinomialLogistic.Parameters(DblAux).Statistic
            ResultOutput(1, 4) = BinomialLogistic.Parameters(DblAux).PValue
            If ResultOutput(1, 4) > MaxLenghtOfVariableNames Then
                MaxLenghtOfVariableNames = ResultOutput(1, 4)
            End If

            ' ... and in the for loop all variables other than the regressand and the constant
            For i As Integer = 2 To NumberOfColumns
                ' VariablesNames(0) names the regressand, so regressor k is labelled
                ' VariablesNames(k) and the array needs at least NumberOfColumns entries.
                ResultOutput(i, 0) = VariablesNames(i - 1)
                DblAux = "X" & CStr(i - 1)
                ResultOutput(i, 1) = BinomialLogistic.Parameters(DblAux).Value
                ResultOutput(i, 2) = BinomialLogistic.Parameters(DblAux).StandardError
                ResultOutput(i, 3) = BinomialLogistic.Parameters(DblAux).Statistic
                ResultOutput(i, 4) = BinomialLogistic.Parameters(DblAux).PValue
                If ResultOutput(i, 4) > MaxLenghtOfVariableNames Then
                    MaxLenghtOfVariableNames = ResultOutput(i, 4)
                End If
            Next

            ' We build the before-equation output part with all the required statistics
            Dim OutputPartBeforeEq(4, 4) As Object
            OutputPartBeforeEq(0, 0) = "Model:"
            OutputPartBeforeEq(1, 0) = "Dependent Variable:"
            OutputPartBeforeEq(2, 0) = "Method:"
            OutputPartBeforeEq(3, 0) = "Sample:"
            OutputPartBeforeEq(0, 1) = "Binomial-probit regression"
            OutputPartBeforeEq(1, 1) = (VariablesNames(0))
            OutputPartBeforeEq(2, 1) = "Maximum likelihood"
            OutputPartBeforeEq(3, 1) = (UBound(TimeSeries, 1) + 1)
            ' Columns 2 to 4 of the header rows get empty strings so the block has a value in
            ' every cell of its five columns, like the coefficient table it is bound to.
            For j As Integer = 0 To 3
                For i As Integer = 2 To 4
                    OutputPartBeforeEq(j, i) = ""
                Next
            Next

            ' We put the "=" signs at the end of the coefficient sheet
            ResultOutput(NumberOfColumns + 1, 0) = "====================="
            ' As wide as the model-name cell, at least 21: "Binomial-probit regression" has 26
            ' characters, so 26 signs; the closing row of the header block uses the same width.
            ResultOutput(NumberOfColumns + 1, 1) = StrDup(Math.Max(CStr(OutputPartBeforeEq(0, 1)).Length, 21), "=")
            ResultOutput(NumberOfColumns + 1, 2) = "==========="
            ResultOutput(NumberOfColumns + 1, 3) = "====================="
            ResultOutput(NumberOfColumns + 1, 4) = "==========="

            OutputPartBeforeEq(4, 0) = "====================="
            OutputPartBeforeEq(4, 1) = StrDup(Math.Max(CStr(OutputPartBeforeEq(0, 1)).Length, 21), "=")
            OutputPartBeforeEq(4, 2) = "==========="
            OutputPartBeforeEq(4, 3) = "====================="
            OutputPartBeforeEq(4, 4) = "==========="

            ' We build the after-equation output part with all the remaining required statistics
            Dim OutputPartAfterEq(3, 4) As Object

            ' We retrieve the residuals from the model...
            Dim TempModelResiduals = BinomialLogistic.Residuals()
            ' ...we convert the residuals to a column vector
            Dim ResidualsVector = xFromVector(TempModelResiduals)
            Dim ResidualsVectorSquare(UBound(ResidualsVector, 1), 0) As Object
            ' ...we transform the column vector in a column vector of the residuals square to be sumed...
            Dim SumOfSquareResiduals = 0.0#
            For i As Integer = 0 To UBound(ResidualsVector, 1)
                ResidualsVectorSquare(i, 0) = ResidualsVector(i, 0) ^ 2
                SumOfSquareResiduals += ResidualsVectorSquare(i, 0)
            Next
            OutputPartAfterEq(0, 0) = "S.D. dependent var"
            OutputPartAfterEq(1, 0) = "Akaike inf. criterion"
            OutputPartAfterEq(2, 0) = "Corrected-AIC"
            OutputPartAfterEq(3, 0) = "Bayesian inf. criterion"
            OutputPartAfterEq(0, 1) = BinomialLogistic.DependentVariable.StandardDeviation
            OutputPartAfterEq(1, 1) = BinomialLogistic.GetAkaikeInformationCriterion()
            ' The parameter count is NumberOfColumns because the regressand column is replaced by
            ' the constant: Y, X1, X2 over 50 rows give 3 parameters and 50 observations.
            OutputPartAfterEq(2, 1) = sCorrectedAkaikeInformationCriterion(BinomialLogistic.GetLogLikelihood(), NumberOfColumns, NumberOfRows + 1)
            OutputPartAfterEq(3, 1) = BinomialLogistic.GetBayesianInformationCriterion()
            OutputPartAfterEq(0, 3) = "Mean dependent var"
            OutputPartAfterEq(1, 3) = "S.E. of regression"
            OutputPartAfterEq(2, 3) = "Sum Squared Resid"
            OutputPartAfterEq(3, 3) = "Log Likelihood"
            OutputPartAfterEq(0, 4) = BinomialLogistic.DependentVariable.Mean
            OutputPartAfterEq(1, 4) = sMxStandardDeviation(ResidualsVector, sMissing)(0, 0)
            OutputPartAfterEq(2, 4) = SumOfSquareResiduals
            OutputPartAfterEq(3, 4) = BinomialLogistic.GetLogLikelihood()
            For i As Integer = 0 To 3
                OutputPartAfterEq(i, 2) = ""
            Next

            ' We clear the global vector containing certain statistics of the last run model and fill it
            For i As Integer = 0 To UBound(globalModelComparisonVector, 1)
                globalModelComparisonVector(i) = Nothing
            Next
            ' Slots 2, 3 and 4 take the AIC, corrected AIC and BIC; 7 the largest
            ' P-value, 8 the parameter count and 9 the S.E. of regression.
            globalModelComparisonVector(2) = OutputPartAfterEq(1, 1)
            globalModelComparisonVector(3) = OutputPartAfterEq(2, 1)
            globalModelComparisonVector(4) = OutputPartAfterEq(3, 1)
            globalModelComparisonVector(7) = MaxLenghtOfVariableNames
            globalModelComparisonVector(8) = NumberOfColumns
            globalModelComparisonVector(9) = OutputPartAfterEq(1, 4)

            ' Finally, we bind together all parts of the output (before- ... 
            ResultOutput = sMxBindRows(OutputPartBeforeEq, ResultOutput, sMissing)
            ' ... and after-equation parts)
            ResultOutput = sMxBindRows(ResultOutput, OutputPartAfterEq, sMissing)

            ' Assign the value to the elements of the result range
            ResultReturn = ResultOutput

            ' The result is five columns wide: five header rows, the coefficient table and four
            ' statistics rows, 14 rows for three input columns.
            Return ResultReturn

        End Function
        ''' <summary>
        ''' Refits the probit model on TimeSeries and returns the fitted values, followed by
        ''' predictions for RegressorsOutOfSample when that argument is given.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_BinomialProbit_Predicted(TimeSeries As Object(,), Optional RegressorsOutOfSample As Object = sMissing) As Object

            Dim ResultOutputModel(,) = Nothing

            ' We build the SeriesNames array...
            Dim NumberOfRows = UBound(TimeSeries, 1)
            ' These names only label the discarded table; "Y" stands at index 0 in place of the
            ' regressand name.
            Dim SeriesNames(NumberOfRows) As String
            SeriesNames(0) = "Y"
            For k As Integer = 1 To NumberOfRows
                SeriesNames(k) = "X" & k
            Next
            '... before calling sGeneralizedLinearRegression_BinomialProbit_Model(TimeSeries, SeriesNames) to re-estimate the model
            ResultOutputModel = sGeneralizedLinearRegression_BinomialProbit_Model(TimeSeries, SeriesNames)

            ' We finally call the function to retrieve 
            ' the array containing both the fitted data and the predictions OUT the sample (if any)
            Dim ResultPredicted(,) = Nothing
            ' sMissing is the default of RegressorsOutOfSample, so an omitted argument is
            ' recognised here and Nothing, not the marker, is passed on.
            If sIsMissing(RegressorsOutOfSample) = False Then
                ResultPredicted = xGetGeneralizedLinearRegression_BinomialProbitPredictedINandOUT(globalGeneralizedLinearModel, RegressorsOutOfSample)
            Else
                ResultPredicted = xGetGeneralizedLinearRegression_BinomialProbitPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
            End If

            Return ResultPredicted

        End Function
        ''' <summary>
        ''' Same as the probit model function but with the complementary log-log link; it also
        ''' replaces globalGeneralizedLinearModel.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model(TimeSeries As Object(,), VariablesNames As Object()) As Object

            Dim ResultReturn(,) = Nothing

            Dim NumberOfColumns = UBound(TimeSeries, 2) + 1
            Dim ResultOutput(,) = New Object(NumberOfColumns + 1, 5 - 1) {}
            Dim NumberOfRows = UBound(TimeSeries, 1)

            ' We move the series in the with-constant equation to an array (not passing through Excel cells) and add the series to
            ' the VariableCollection
            Dim TimeSeriesDimension As Double()
            Dim TimeSeriesName As String
            ReDim TimeSeriesDimension(NumberOfRows)
            Dim variables As New [VariableCollection]()
            For j As Integer = 0 To NumberOfColumns - 1
                ' We fill the array TimeSeriesDimension with the values
                For i As Integer = 0 To NumberOfRows
                    TimeSeriesDimension(i) = TimeSeries(i, j)
                Next
                ' Names must match the "X" & index lookups in the coefficient loop.
                TimeSeriesName = "X" & j
                variables.Add(New NumericalVariable(TimeSeriesName, TimeSeriesDimension))
            Next j

            ' We form the array of names for the regressors 
            Dim SeriesNames As String()
            ReDim SeriesNames(NumberOfColumns - 2)
            For k As Integer = 1 To NumberOfColumns - 1
                SeriesNames(k - 1) = "X" & k
            Next

            ' We form the Extreme Generalized Linear Model object
            Dim BinomialLogLog As New GeneralizedLinearModel(variables, "X0", SeriesNames)
            BinomialLogLog.ModelFamily = Extreme.Statistics.ModelFamily.Binomial
            BinomialLogLog.LinkFunction = Extreme.Statistics.LinkFunction.ComplementaryLogLog
            BinomialLogLog.NoIntercept = False
            ' As in the probit version, fitting happens before the global model is replaced, so a
            ' failure here leaves the previous model in place.
            BinomialLogLog.Compute()

            ' Transfer the Extreme model to the global Extreme model variable
            globalGeneralizedLinearModel = BinomialLogLog

            ' We build the first after-equation output part with the coefficients of the model
            ResultOutput(0, 0) = "Variable"
            ResultOutput(0, 1) = "Coefficient"
            ResultOutput(0, 2) = "Std. Error"
            ResultOutput(0, 3) = "z-Statistic"
            ResultOutput(0, 4) = "P-Value"

            ' We keep track of the largest P-value of the coefficients
            Dim MaxLenghtOfVariableNames = 0.0#

            Dim DblAux As String
            ' ...row for the constant
            ResultOutput(1, 0) = "C"
            DblAux = BinomialLogLog.Parameters(0).Name
            ResultOutput(1, 1) = BinomialLogLog.Parameters(DblAux).Value
            ResultOutput(1, 2) = BinomialLogLog.Parameters(DblAux).StandardError
            ResultOutput(1, 3) = BinomialLogLog.Parameters(DblAux).Statistic
            ResultOutput(1, 4) = BinomialLogLog.Parameters(DblAux).PValue
            If ResultOutput(1, 4) > MaxLenghtOfVariableNames Then
                MaxLenghtOfVariableNames = ResultOutput(1, 4)
            End If

            ' ... and in the for loop all variables other than the regressand and the constant
            For i As Integer = 2 To NumberOfColumns
                ' Regressor names start at VariablesNames(1); index 0 is the regressand.
                ResultOutput(i, 0) = VariablesNames(i - 1)
                DblAux = "X" & CStr(i - 1)
                ResultOutput(i, 1) = BinomialLogLog.Parameters(DblAux).Value
                ResultOutput(i, 2) = BinomialLogLog.Parameters(DblAux).StandardError
                ResultOutput(i, 3) = BinomialLogLog.Parameters(DblAux).Statistic
                ResultOutput(i, 4) = BinomialLogLog.Parameters(DblAux).PValue
                If ResultOutput(i, 4) > MaxLenghtOfVariableNames Then
                    MaxLenghtOfVariableNames = ResultOutput(i, 4)
                End If
            Next

            ' We build the before-equation output part with all the required statistics
            Dim OutputPartBeforeEq(4, 4) As Object
            OutputPartBeforeEq(0, 0) = "Model:"
            OutputPartBeforeEq(1, 0) = "Dependent Variable:"
            OutputPartBeforeEq(2, 0) = "Method:"
            OutputPartBeforeEq(3, 0) = "Sample:"
            OutputPartBeforeEq(0, 1) = "Binomial-complementaryloglog regression"
            OutputPartBeforeEq(1, 1) = (VariablesNames(0))
            OutputPartBeforeEq(2, 1) = "Maximum likelihood"
            OutputPartBeforeEq(3, 1) = (UBound(TimeSeries, 1) + 1)
            For j As Integer = 0 To 3
                For i As Integer = 2 To 4
                    OutputPartBeforeEq(j, i) = ""
                Next
            Next

            ' We put the "=" signs at the end of the coefficient sheet
            ResultOutput(NumberOfColumns + 1, 0) = "====================="
            ' At least 21 wide: "Binomial-complementaryloglog regression" has 39 characters, so
            ' the separator gets 39 signs.
            ResultOutput(NumberOfColumns + 1, 1) = StrDup(Math.Max(CStr(OutputPartBeforeEq(0, 1)).Length, 21), "=")
            ResultOutput(NumberOfColumns + 1, 2) = "==========="
            ResultOutput(NumberOfColumns + 1, 3) = "====================="
            ResultOutput(NumberOfColumns + 1, 4) = "==========="

            OutputPartBeforeEq(4, 0) = "====================="
            OutputPartBeforeEq(4, 1) = StrDup(Math.Max(CStr(OutputPartBeforeEq(0, 1)).Length, 21), "=")
            OutputPartBeforeEq(4, 2) = "==========="
            OutputPartBeforeEq(4, 3) = "====================="
            OutputPartBeforeEq(4, 4) = "==========="

            ' We build the after-equation output part with all the remaining required statistics
            Dim OutputPartAfterEq(3, 4) As Object

            ' We retrieve the residuals from the model...
            Dim TempModelResiduals = BinomialLogLog.Residuals()
            ' ...we convert the residuals to a column vector
            Dim ResidualsVector = xFromVector(TempModelResiduals)
            Dim ResidualsVectorSquare(UBound(ResidualsVector, 1), 0) As Object
            ' ...we transform the column vector in a column vector of the residuals square to be sumed...
            Dim SumOfSquareResiduals = 0.0#
            For i As Integer = 0 To UBound(ResidualsVector, 1)
                ResidualsVectorSquare(i, 0) = ResidualsVector(i, 0) ^ 2
                SumOfSquareResiduals += ResidualsVectorSquare(i, 0)
            Next
            OutputPartAfterEq(0, 0) = "S.D. dependent var"
            OutputPartAfterEq(1, 0) = "Akaike inf. criterion"
            OutputPartAfterEq(2, 0) = "Corrected-AIC"
            OutputPartAfterEq(3, 0) = "Bayesian inf. criterion"
            OutputPartAfterEq(0, 1) = BinomialLogLog.DependentVariable.StandardDeviation
            OutputPartAfterEq(1, 1) = BinomialLogLog.GetAkaikeInformationCriterion()
            ' NumberOfColumns counts the constant plus the regressors; observations are
            ' NumberOfRows + 1.
            OutputPartAfterEq(2, 1) = sCorrectedAkaikeInformationCriterion(BinomialLogLog.GetLogLikelihood(), NumberOfColumns, NumberOfRows + 1)
            OutputPartAfterEq(3, 1) = BinomialLogLog.GetBayesianInformationCriterion()
            OutputPartAfterEq(0, 3) = "Mean dependent var"
            OutputPartAfterEq(1, 3) = "S.E. of regression"
            OutputPartAfterEq(2, 3) = "Sum Squared Resid"
            OutputPartAfterEq(3, 3) = "Log Likelihood"
            OutputPartAfterEq(0, 4) = BinomialLogLog.DependentVariable.Mean
            OutputPartAfterEq(1, 4) = sMxStandardDeviation(ResidualsVector, sMissing)(0, 0)
            OutputPartAfterEq(2, 4) = SumOfSquareResiduals
            OutputPartAfterEq(3, 4) = BinomialLogLog.GetLogLikelihood()
            For i As Integer = 0 To 3
                OutputPartAfterEq(i, 2) = ""
            Next

            ' We clear the global vector containing certain statistics of the last run model and fill it
            For i As Integer = 0 To UBound(globalModelComparisonVector, 1)
                globalModelComparisonVector(i) = Nothing
            Next
            globalModelComparisonVector(2) = OutputPartAfterEq(1, 1)
            globalModelComparisonVector(3) = OutputPartAfterEq(2, 1)
            globalModelComparisonVector(4) = OutputPartAfterEq(3, 1)
            globalModelComparisonVector(7) = MaxLenghtOfVariableNames
            globalModelComparisonVector(8) = NumberOfColumns
            globalModelComparisonVector(9) = OutputPartAfterEq(1, 4)

            ' Finally, we bind together all parts of the output (before- ... 
            ResultOutput = sMxBindRows(OutputPartBeforeEq, ResultOutput, sMissing)
            ' ... and after-equation parts)
            ResultOutput = sMxBindRows(ResultOutput, OutputPartAfterEq, sMissing)

            ' Assign the value to the elements of the result range
            ResultReturn = ResultOutput

            Return ResultReturn

        End Function
        ''' <summary>
        ''' Refits the complementary log-log model and returns fitted values plus any out-of-sample
        ''' predictions.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted(TimeSeries As Object(,), Optional RegressorsOutOfSample As Object = sMissing) As Object

            Dim ResultOutputModel(,) = Nothing

            ' We build the SeriesNames array...
            Dim NumberOfRows = UBound(TimeSeries, 1)
            Dim SeriesNames(NumberOfRows) As String
            SeriesNames(0) = "Y"
            For k As Integer = 1 To NumberOfRows
                SeriesNames(k) = "X" & k
            Next
            '... before calling sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model(TimeSeries, SeriesNames) to re-estimate the model
            ResultOutputModel = sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model(TimeSeries, SeriesNames)

            ' We finally call the function to retrieve 
            ' the array containing both the fitted data and the predictions OUT the sample (if any)
            Dim ResultPredicted(,) = Nothing
            ' An omitted argument arrives as sMissing and is passed on as Nothing.
            If sIsMissing(RegressorsOutOfSample) = False Then
                ResultPredicted = xGetGeneralizedLinearRegression_BinomialComplementaryLogLogPredictedINandOUT(globalGeneralizedLinearModel, RegressorsOutOfSample)
            Else
                ResultPredicted = xGetGeneralizedLinearRegression_BinomialComplementaryLogLogPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
            End If

            Return ResultPredicted

        End Function

    End Class

End Class
