Imports Extreme.Statistics

Partial Public Class XLLModule1

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Negative binomial regression with a log link, laid out like the Poisson-log model: column
        ''' 0 of TimeSeries is the dependent count and the other columns are the regressors;
        ''' VariablesNames(0) labels the dependent variable. k is the family's fixed parameter
        ''' (variance m + k m^2). Sets globalGeneralizedLinearModel and globalModelComparisonVector.
        ''' </summary>
        Public Shared Function sGeneralizedLinearRegression_NegativeBinomialLog_Model(ByVal TimeSeries As Object(,), ByVal VariablesNames As Object(), ByVal k As Double) As Object
            ' rr is the last row index, not the row count, so the sample size is rr + 1. cc is the
            ' column count: the dependent variable plus cc - 1 regressors.
            Dim rr As Integer = UBound(TimeSeries, 1)
            Dim cc As Integer = UBound(TimeSeries, 2) + 1
            Dim i As Integer
            Dim j As Integer
            Dim eVariables As New VariableCollection
            For i = 0 To cc - 1
                ' A new array is declared inside the loop, so each NumericalVariable gets its own
                ' buffer. Each cell is converted to Double, so non-numeric text raises a
                ' conversion error.
                Dim RawDataValues(rr) As Double
                For j = 0 To rr
                    RawDataValues(j) = TimeSeries(j, i)
                Next j
                eVariables.Add(New NumericalVariable("X" & i, RawDataValues))
            Next i
            ' With a single column, cc - 2 = -1 gives an empty array, and the model has only an
            ' intercept.
            Dim coefficientsNames(cc - 2) As String
            For i = 1 To cc - 1
                coefficientsNames(i - 1) = "X" & i
            Next i
            Dim eModel As New GeneralizedLinearModel(eVariables, "X0", coefficientsNames)
            eModel.ModelFamily = ModelFamily.NegativeBinomial(k)
            eModel.LinkFunction = LinkFunction.Log
            eModel.NoIntercept = False
            eModel.Compute()
            globalGeneralizedLinearModel = eModel

            Dim modelSummary(4, 4) As Object
            ' Rows are the header, the intercept, cc - 1 regressors and the separator. Example: cc
            ' = 3 gives 5 rows.
            Dim coeffcientOutput(cc + 1, 4) As Object
            Dim modelstatistics(3, 4) As Object
            Dim Header() As String = {"Variable", "Coefficient", "Std. Error", "z-Statistic", "P-Value"}
            Dim Rule() As String = {"=====================", StrDup(32, "="), "===========", "=====================", "==========="}
            Dim MaxPValue As Double = 0
            For j = 0 To 4
                coeffcientOutput(0, j) = Header(j)
                coeffcientOutput(cc + 1, j) = Rule(j)
                modelSummary(4, j) = Rule(j)
            Next j
            For i = 1 To cc
                ' Row 1 reads the first parameter by its library name as the intercept, which
                ' relies on NoIntercept being False. Row i >= 2 reads parameter X(i-1). Example:
                ' cc = 3 maps rows 1 to 3 to intercept, X1 and X2.
                Dim p As Parameter = eModel.Parameters(If(i = 1, eModel.Parameters.Item(0).Name, "X" & i - 1))
                ' Row i is labelled VariablesNames(i - 1), so row 2 shows VariablesNames(1) beside
                ' X1.
                coeffcientOutput(i, 0) = If(i = 1, "C", VariablesNames(i - 1))
                coeffcientOutput(i, 1) = p.Value
                coeffcientOutput(i, 2) = p.StandardError
                coeffcientOutput(i, 3) = p.Statistic
                coeffcientOutput(i, 4) = p.PValue
                ' The intercept's p-value is included. A NaN p-value never compares greater, so it
                ' is skipped.
                If p.PValue > MaxPValue Then MaxPValue = p.PValue
            Next i
            ' Labels are label/value pairs for summary rows 0 to 3. The sample counts every row of
            ' the range.
            Dim Labels() As Object = {"Model:", "Negative binomial-log regression", "Dependent Variable:", VariablesNames(0), "Method:", "Maximum likelihood", "Sample:", rr + 1}
            For i = 0 To 3
                ' Row i takes Labels(2i) and Labels(2i+1). Example: i = 3 gives "Sample:" and rr +
                ' 1.
                modelSummary(i, 0) = Labels(2 * i)
                modelSummary(i, 1) = Labels(2 * i + 1)
                For j = 2 To 4
                    modelSummary(i, j) = ""
                Next j
            Next i

            Dim Residuals As Object = xFromVector(eModel.Residuals)
            Dim SumSquaredResid As Double = 0
            For j = 0 To UBound(Residuals, 1)
                SumSquaredResid += Residuals(j, 0) ^ 2
            Next j
            ' Stats is flattened in groups of five per row: label, value, blank spacer, label,
            ' value. Row i reads Stats(5i) to Stats(5i+4). The parameter count cc passed to the
            ' corrected AIC includes the intercept.
            Dim Stats() As Object = {"S.D. dependent var", eModel.DependentVariable.StandardDeviation, "", "Mean dependent var", eModel.DependentVariable.Mean,
                                     "Akaike inf. criterion", eModel.GetAkaikeInformationCriterion(), "", "S.E. of regression", sMxStandardDeviation(Residuals, sMissing)(0, 0),
                                     "Corrected-AIC", sCorrectedAkaikeInformationCriterion(eModel.GetLogLikelihood(), cc, rr + 1), "", "Sum Squared Resid", SumSquaredResid,
                                     "Bayesian inf. criterion", eModel.GetBayesianInformationCriterion(), "", "Log Likelihood", eModel.GetLogLikelihood()}
            For i = 0 To 3
                For j = 0 To 4
                    modelstatistics(i, j) = Stats(5 * i + j)
                Next j
            Next i

            ' Clearing every slot first leaves the slots this function doesn't write, such as 0,
            ' 1, 5 and 6, as Nothing rather than stale values from an earlier fit.
            For j = 0 To UBound(globalModelComparisonVector, 1)
                globalModelComparisonVector(j) = Nothing
            Next j
            ' Slots 2 to 4 take AIC, corrected AIC and BIC from column 1 of the statistics. Slot 9
            ' takes the S.E. of regression from column 4.
            globalModelComparisonVector(2) = modelstatistics(1, 1)
            globalModelComparisonVector(3) = modelstatistics(2, 1)
            globalModelComparisonVector(4) = modelstatistics(3, 1)
            globalModelComparisonVector(7) = MaxPValue
            globalModelComparisonVector(8) = cc
            globalModelComparisonVector(9) = modelstatistics(1, 4)

            ' The result is cc + 11 rows by 5 columns: 5 summary rows, cc + 2 coefficient rows and
            ' 4 statistics rows.
            Return sMxBindRows(sMxBindRows(modelSummary, coeffcientOutput, sMissing), modelstatistics, sMissing)
        End Function

        ' Refits the model with the fixed k on TimeSeries and returns the fitted means, followed by
        ' the forecasts for RegressorsOutOfSample when given.
        Public Shared Function sGeneralizedLinearRegression_NegativeBinomialLog_Predicted(ByVal TimeSeries As Object(,), ByVal k As Double, Optional ByVal RegressorsOutOfSample As Object = sMissing) As Object
            Dim i As Integer
            ' There is one generated name per column, "Y" then X1 onwards. They only label the
            ' table, which is discarded.
            Dim VariableNames(UBound(TimeSeries, 2)) As String
            VariableNames(0) = "Y"
            For i = 1 To UBound(VariableNames)
                VariableNames(i) = "X" & i
            Next i
            ' The returned table is ignored. The call is made so that globalGeneralizedLinearModel
            ' holds this fit before the next line reads it.
            sGeneralizedLinearRegression_NegativeBinomialLog_Model(TimeSeries, VariableNames, k)
            ' An omitted argument is passed on as Nothing rather than as the sMissing marker.
            Return xGetGeneralizedLinearRegression_NegativeBinomialLogPredictedINandOUT(globalGeneralizedLinearModel, If(sIsMissing(RegressorsOutOfSample), Nothing, RegressorsOutOfSample))
        End Function

    End Class

End Class
