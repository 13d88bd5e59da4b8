' Converts a fitted generalized linear model into fitted values on the response scale, optionally
' followed by predictions for new rows of regressors, for five family and link pairs. Each
' function rebuilds the in-sample regressor matrix from the model's independent variables and
' reads the coefficient vector from the model's parameters. It forms the linear predictor as [1 |
' X] times beta with the XLLContainer matrix helpers. It then maps every entry through the inverse
' of the link: logistic, standard normal CDF, complementary log-log or exponential. When a
' non-empty out-of-sample matrix is passed, the same steps run on it, and its values are stacked
' below the in-sample ones in one column.
Imports System.Reflection

Imports Microsoft.Office.Interop.Excel

Imports Extreme.Numerics
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Statistics.Tests

Partial Module SAFEExtreme

#Region "SAFE - GeneralizedLinearRegression - Array Functions"


#Region "SAFE - GeneralizedLinearRegression - BINOMIAL Predictions"

    ''' <summary>
    ''' Returns a one-column array of logistic probabilities 1 / (1 + exp(-eta)): eta = 0 gives 0.5
    ''' and eta = 2 gives about 0.881. timeSeriesOutSample must hold one column per independent
    ''' variable, in model order, because it is multiplied by the same coefficient vector as the
    ''' fitted data.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_BinomialLogitPredictedINandOUT(model As Extreme.Statistics.GeneralizedLinearModel, Optional ByVal timeSeriesOutSample As Object(,) = Nothing) As Object
        ' http://en.wikipedia.org/wiki/Logistic_regression#Logistic_function.2C_odds.2C_odds_ratio.2C_and_logit
        ' z = wX'

        Dim LindependentVariables_No As Integer = model.IndependentVariables.Count
        ' The dependent variable is read only to learn how many in-sample rows there are; its
        ' values never enter the prediction.
        Dim Ly As Object(,) = xFromNumericalVariable(DirectCast(model.DependentVariable, Extreme.Statistics.NumericalVariable))
        ' This is an upper bound, so the sample has LtimePeriods_No_inSample + 1 rows, which is
        ' why the column of ones below is sized with + 1.
        Dim LtimePeriods_No_inSample As Integer = UBound(Ly, 1)

        ' Regressor matrix without the intercept column: rows match the dependent variable, and
        ' there is one column per independent variable.
        Dim LX_inSample(LtimePeriods_No_inSample, LindependentVariables_No - 1)  As Object
        For i = 0 To LindependentVariables_No - 1
            Dim LtempX As Object(,) = Nothing
            ' Each independent variable comes back as a single-column array, and only its first
            ' LtimePeriods_No_inSample + 1 rows are copied, so every regressor must have at least
            ' that many.
            LtempX = xFromNumericalVariable(DirectCast(model.IndependentVariables(i), Extreme.Statistics.NumericalVariable))
            For t = 0 To LtimePeriods_No_inSample
                LX_inSample(t, i) = LtempX(t, 0)
            Next
        Next


        Dim LtimePeriods_No_outSample As Integer
        ' One coefficient per regressor plus one for the column of ones.
        Dim LetaVector_Count As Integer = model.IndependentVariables.Count + 1

        Dim LBeta(LetaVector_Count - 1, 0) As Object
        For i = 1 To LetaVector_Count
            ' Parameter 0 lands in row 0 of LBeta and therefore multiplies the column of ones
            ' bound first below, acting as the intercept; parameter i multiplies independent
            ' variable i - 1.
            LBeta(i - 1, 0) = DirectCast(model, Extreme.Statistics.UnivariateModel).Parameters(i - 1).Value
        Next

        Dim LlinearPredictor_inSample As Object
        ' Saved because LtimePeriods_No_inSample is later overwritten with the combined bound;
        ' this copy still marks where the out-of-sample rows begin.
        Dim LmyOutput_inSample_UBound As Integer = LtimePeriods_No_inSample

        ' eta = [1 | X] * beta, an array of n rows and 1 column; it is held as Object and indexed
        ' late-bound in the loop below.
        LlinearPredictor_inSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_inSample + 1, 1), LX_inSample), LBeta)

        For i = 0 To LtimePeriods_No_inSample
            ' Overwrites eta in place with the mean, so the array returned holds probabilities in
            ' (0, 1), not the linear predictor.
            LlinearPredictor_inSample(i, 0) = 1 / (1 + Math.Exp(-LlinearPredictor_inSample(i, 0)))
        Next


        ' In Sample prediction needed only
        If (IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample, 1) = -1) Then

            ' OrElse short-circuits, so UBound never runs on Nothing; an array whose first bound
            ' is -1, meaning no rows, is treated the same as a missing argument.
            Return LlinearPredictor_inSample

            ' In Sample and Out of Sample prediction needed 
        Else
            ' FIRST out of sample  
            LtimePeriods_No_outSample = UBound(timeSeriesOutSample, 1)

            Dim LmyOutput_outSample(LtimePeriods_No_outSample, 0) As Object

            ' A column of ones is prepended to timeSeriesOutSample, so its column count must equal
            ' the number of independent variables for the product with LBeta to conform.
            LmyOutput_outSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_outSample + 1, 1), timeSeriesOutSample), LBeta)

            For i = 0 To LtimePeriods_No_outSample
                LmyOutput_outSample(i, 0) = 1 / (1 + Math.Exp(-LmyOutput_outSample(i, 0)))
            Next

            ' THEN in + out 
            LtimePeriods_No_inSample = LtimePeriods_No_inSample + LtimePeriods_No_outSample + 1

            ' Worked sizes: an in-sample bound of 9 (10 rows) and an out-of-sample bound of 2 (3
            ' rows) give a combined bound of 9 + 2 + 1 = 12, that is 13 rows.
            Dim LcompleteSample(LtimePeriods_No_inSample, 0) As Object
            For i = 0 To LmyOutput_inSample_UBound
                LcompleteSample(i, 0) = LlinearPredictor_inSample(i, 0)
            Next
            For i = 0 To LtimePeriods_No_outSample
                ' In that example, out-of-sample row i goes to row i + 10, directly after the last
                ' in-sample row, so no fitted value is overwritten.
                LcompleteSample(i + LmyOutput_inSample_UBound + 1, 0) = LmyOutput_outSample(i, 0)
            Next
            ' A single column comes back: fitted in-sample values first, then the predictions, in
            ' the input's row order.
            Return LcompleteSample

        End If

    End Function

    ''' <summary>
    ''' Same construction with the probit inverse link: each eta is passed to the standard normal
    ''' CDF, so eta = 0 gives 0.5 and eta = 1.96 gives about 0.975.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_BinomialProbitPredictedINandOUT(model As Extreme.Statistics.GeneralizedLinearModel, Optional ByVal timeSeriesOutSample As Object(,) = Nothing) As Object
        ' http://en.wikipedia.org/wiki/Logistic_regression#Logistic_function.2C_odds.2C_odds_ratio.2C_and_logit
        ' z = wX'
        Dim LindependentVariables_No As Integer = model.IndependentVariables.Count
        Dim Ly As Object(,) = xFromNumericalVariable(DirectCast(model.DependentVariable, Extreme.Statistics.NumericalVariable))
        Dim LtimePeriods_No_inSample As Integer = UBound(Ly, 1)

        Dim LX_inSample(LtimePeriods_No_inSample, LindependentVariables_No - 1)  As Object
        For i = 0 To LindependentVariables_No - 1
            Dim LtempX As Object(,) = Nothing
            LtempX = xFromNumericalVariable(DirectCast(model.IndependentVariables(i), Extreme.Statistics.NumericalVariable))
            For t = 0 To LtimePeriods_No_inSample
                LX_inSample(t, i) = LtempX(t, 0)
            Next
        Next


        Dim LtimePeriods_No_outSample As Integer
        Dim LetaVector_Count As Integer = model.IndependentVariables.Count + 1

        Dim LBeta(LetaVector_Count - 1, 0) As Object
        For i = 1 To LetaVector_Count
            ' The intercept-first ordering matters here as in the logit version; any reordering of
            ' LBeta must be matched by the column order of the bound matrices.
            LBeta(i - 1, 0) = DirectCast(model, Extreme.Statistics.UnivariateModel).Parameters(i - 1).Value
        Next

        Dim LlinearPredictor_inSample As Object
        Dim LmyOutput_inSample_UBound As Integer = LtimePeriods_No_inSample

        LlinearPredictor_inSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_inSample + 1, 1), LX_inSample), LBeta)

        For i = 0 To LtimePeriods_No_inSample
            ' Values stay in (0, 1) as with the logit, but for the same eta they approach 0 and 1
            ' faster in the tails than the logistic curve does.
            LlinearPredictor_inSample(i, 0) = XLLContainer.sCDF_StandardNormal(LlinearPredictor_inSample(i, 0))
        Next


        ' In Sample prediction needed only
        If (IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample, 1) = -1) Then

            ' Without out-of-sample rows, the caller gets exactly LtimePeriods_No_inSample + 1
            ' probabilities, one per observation of the fitted data.
            Return LlinearPredictor_inSample

            ' In Sample and Out of Sample prediction needed 
        Else
            ' FIRST out of sample  
            LtimePeriods_No_outSample = UBound(timeSeriesOutSample, 1)

            Dim LmyOutput_outSample(LtimePeriods_No_outSample, 0) As Object

            ' timeSeriesOutSample is used as given, so its cells must already be numeric and
            ' ordered like the model's independent variables.
            LmyOutput_outSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_outSample + 1, 1), timeSeriesOutSample), LBeta)

            For i = 0 To LtimePeriods_No_outSample
                LmyOutput_outSample(i, 0) = XLLContainer.sCDF_StandardNormal(LmyOutput_outSample(i, 0))
            Next

            ' THEN in + out 
            LtimePeriods_No_inSample = LtimePeriods_No_inSample + LtimePeriods_No_outSample + 1

            Dim LcompleteSample(LtimePeriods_No_inSample, 0) As Object
            For i = 0 To LmyOutput_inSample_UBound
                LcompleteSample(i, 0) = LlinearPredictor_inSample(i, 0)
            Next
            For i = 0 To LtimePeriods_No_outSample
                ' The offset of in-sample bound + 1 places the first prediction right after the
                ' last fitted value.
                LcompleteSample(i + LmyOutput_inSample_UBound + 1, 0) = LmyOutput_outSample(i, 0)
            Next
            Return LcompleteSample

        End If

    End Function

    ''' <summary>
    ''' Inverse of the complementary log-log link, 1 - exp(-exp(eta)): eta = 0 gives 1 - e^-1, about
    ''' 0.632. Unlike the logit and probit versions, the curve is not symmetric around 0.5.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_BinomialComplementaryLogLogPredictedINandOUT(model As Extreme.Statistics.GeneralizedLinearModel, Optional ByVal timeSeriesOutSample As Object(,) = Nothing) As Object
        ' http://en.wikipedia.org/wiki/Generalized_linear_model
        'eta = inverse of link function

        Dim LindependentVariables_No As Integer = model.IndependentVariables.Count
        Dim Ly As Object(,) = xFromNumericalVariable(DirectCast(model.DependentVariable, Extreme.Statistics.NumericalVariable))
        Dim LtimePeriods_No_inSample As Integer = UBound(Ly, 1)

        Dim LX_inSample(LtimePeriods_No_inSample, LindependentVariables_No - 1)  As Object
        For i = 0 To LindependentVariables_No - 1
            Dim LtempX As Object(,) = Nothing
            LtempX = xFromNumericalVariable(DirectCast(model.IndependentVariables(i), Extreme.Statistics.NumericalVariable))
            For t = 0 To LtimePeriods_No_inSample
                LX_inSample(t, i) = LtempX(t, 0)
            Next
        Next


        Dim LtimePeriods_No_outSample As Integer
        Dim LetaVector_Count As Integer = model.IndependentVariables.Count + 1
        Dim LBeta(LetaVector_Count - 1, 0) As Object
        For i = 1 To LetaVector_Count
            LBeta(i - 1, 0) = DirectCast(model, Extreme.Statistics.UnivariateModel).Parameters(i - 1).Value
        Next

        Dim LlinearPredictor_inSample As Object
        Dim LmyOutput_inSample_UBound As Integer = LtimePeriods_No_inSample

        LlinearPredictor_inSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_inSample + 1, 1), LX_inSample), LBeta)

        For i = 0 To LtimePeriods_No_inSample
            ' For large positive eta, the inner Math.Exp overflows to positive infinity and the
            ' result becomes exactly 1; for large negative eta, the result tends to 0.
            LlinearPredictor_inSample(i, 0) = 1 - Math.Exp(-Math.Exp(LlinearPredictor_inSample(i, 0)))
        Next


        ' In Sample prediction needed only
        If (IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample, 1) = -1) Then

            Return LlinearPredictor_inSample

            ' In Sample and Out of Sample prediction needed 
        Else
            ' FIRST out of sample  
            LtimePeriods_No_outSample = UBound(timeSeriesOutSample, 1)

            Dim LmyOutput_outSample(LtimePeriods_No_outSample, 0) As Object

            ' Same linear predictor as for the fitted rows, built with the out-of-sample row count
            ' + 1 for the ones column.
            LmyOutput_outSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_outSample + 1, 1), timeSeriesOutSample), LBeta)

            For i = 0 To LtimePeriods_No_outSample
                LmyOutput_outSample(i, 0) = 1 - Math.Exp(-Math.Exp(LmyOutput_outSample(i, 0)))
            Next

            ' THEN in + out 
            LtimePeriods_No_inSample = LtimePeriods_No_inSample + LtimePeriods_No_outSample + 1

            ' The combined array is sized only after both parts are computed, so its bound comes
            ' from the two saved bounds and not from the transformed arrays.
            Dim LcompleteSample(LtimePeriods_No_inSample, 0) As Object
            For i = 0 To LmyOutput_inSample_UBound
                LcompleteSample(i, 0) = LlinearPredictor_inSample(i, 0)
            Next
            For i = 0 To LtimePeriods_No_outSample
                LcompleteSample(i + LmyOutput_inSample_UBound + 1, 0) = LmyOutput_outSample(i, 0)
            Next
            Return LcompleteSample

        End If

    End Function

#End Region



#Region "SAFE - GeneralizedLinearRegression - POISSON Prediction"

    ''' <summary>
    ''' The log link's inverse gives the mean exp(eta): eta = 0 gives 1 and eta = ln 5 (about 1.609)
    ''' gives 5. The results are positive expected counts with no upper bound, not probabilities.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_PoissonLogPredictedINandOUT(model As Extreme.Statistics.GeneralizedLinearModel, Optional ByVal timeSeriesOutSample As Object(,) = Nothing) As Object
        ' http://en.wikipedia.org/wiki/Generalized_linear_model
        'eta = inverse of link function

        Dim LindependentVariables_No As Integer = model.IndependentVariables.Count
        Dim Ly As Object(,) = xFromNumericalVariable(DirectCast(model.DependentVariable, Extreme.Statistics.NumericalVariable))
        Dim LtimePeriods_No_inSample As Integer = UBound(Ly, 1)

        Dim LX_inSample(LtimePeriods_No_inSample, LindependentVariables_No - 1)  As Object
        For i = 0 To LindependentVariables_No - 1
            Dim LtempX As Object(,) = Nothing
            LtempX = xFromNumericalVariable(DirectCast(model.IndependentVariables(i), Extreme.Statistics.NumericalVariable))
            For t = 0 To LtimePeriods_No_inSample
                LX_inSample(t, i) = LtempX(t, 0)
            Next
        Next


        Dim LtimePeriods_No_outSample As Integer
        Dim LetaVector_Count As Integer = model.IndependentVariables.Count + 1
        Dim LBeta(LetaVector_Count - 1, 0) As Object
        For i = 1 To LetaVector_Count
            ' The coefficients are read as plain Values, so the prediction uses point estimates
            ' only; no standard errors or intervals are produced.
            LBeta(i - 1, 0) = DirectCast(model, Extreme.Statistics.UnivariateModel).Parameters(i - 1).Value
        Next

        Dim LlinearPredictor_inSample As Object
        Dim LmyOutput_inSample_UBound As Integer = LtimePeriods_No_inSample

        LlinearPredictor_inSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_inSample + 1, 1), LX_inSample), LBeta)

        For i = 0 To LtimePeriods_No_inSample
            ' Math.Exp returns positive infinity once eta exceeds about 709, and that value passes
            ' into the output unchanged.
            LlinearPredictor_inSample(i, 0) = Math.Exp(LlinearPredictor_inSample(i, 0))
        Next


        ' In Sample prediction needed only
        If (IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample, 1) = -1) Then

            Return LlinearPredictor_inSample

            ' In Sample and Out of Sample prediction needed 
         Else
            'FIRST out of sample  
            LtimePeriods_No_outSample = UBound(timeSeriesOutSample, 1)

            Dim LmyOutput_outSample(LtimePeriods_No_outSample, 0) As Object

            LmyOutput_outSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_outSample + 1, 1), timeSeriesOutSample), LBeta)

            For i = 0 To LtimePeriods_No_outSample
                ' The out-of-sample means use the same exponential, so a one-unit rise in a
                ' regressor multiplies the predicted count by exp of its coefficient.
                LmyOutput_outSample(i, 0) = Math.Exp(LmyOutput_outSample(i, 0))
            Next

            'THEN in + out 
            LtimePeriods_No_inSample = LtimePeriods_No_inSample + LtimePeriods_No_outSample + 1

            Dim LcompleteSample(LtimePeriods_No_inSample, 0) As Object
            For i = 0 To LmyOutput_inSample_UBound
                LcompleteSample(i, 0) = LlinearPredictor_inSample(i, 0)
            Next
            For i = 0 To LtimePeriods_No_outSample
                LcompleteSample(i + LmyOutput_inSample_UBound + 1, 0) = LmyOutput_outSample(i, 0)
            Next
            ' The returned column has in-sample bound + out-of-sample bound + 2 entries in total.
            Return LcompleteSample

        End If

    End Function

#End Region

#Region "SAFE - GeneralizedLinearRegression - Negative Binomial Prediction"

    ''' <summary>
    ''' Computes the same way as the Poisson function, because the log link gives the same mean
    ''' formula exp(eta); only the fitted coefficients differ.
    ''' </summary>
    Public Function xGetGeneralizedLinearRegression_NegativeBinomialLogPredictedINandOUT(model As Extreme.Statistics.GeneralizedLinearModel, Optional ByVal timeSeriesOutSample As Object(,) = Nothing) As Object
        ' http://en.wikipedia.org/wiki/Generalized_linear_model
        'eta = inverse of link function


        Dim LindependentVariables_No As Integer = model.IndependentVariables.Count
        Dim Ly As Object(,) = xFromNumericalVariable(DirectCast(model.DependentVariable, Extreme.Statistics.NumericalVariable))
        Dim LtimePeriods_No_inSample As Integer = UBound(Ly, 1)

        Dim LX_inSample(LtimePeriods_No_inSample, LindependentVariables_No - 1)  As Object
        For i = 0 To LindependentVariables_No - 1
            Dim LtempX As Object(,) = Nothing
            LtempX = xFromNumericalVariable(DirectCast(model.IndependentVariables(i), Extreme.Statistics.NumericalVariable))
            For t = 0 To LtimePeriods_No_inSample
                LX_inSample(t, i) = LtempX(t, 0)
            Next
        Next


        Dim LtimePeriods_No_outSample As Integer
        Dim LetaVector_Count As Integer = model.IndependentVariables.Count + 1
        Dim LBeta(LetaVector_Count - 1, 0) As Object
        For i = 1 To LetaVector_Count
            ' Only the first LetaVector_Count parameters are read, so any further parameter the
            ' model holds does not enter the prediction.
            LBeta(i - 1, 0) = DirectCast(model, Extreme.Statistics.UnivariateModel).Parameters(i - 1).Value
        Next

        Dim LlinearPredictor_inSample As Object
        Dim LmyOutput_inSample_UBound As Integer = LtimePeriods_No_inSample

        LlinearPredictor_inSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_inSample + 1, 1), LX_inSample), LBeta)

        For i = 0 To LtimePeriods_No_inSample
            ' The means stay strictly positive for any finite eta, down to 0 in the limit of very
            ' negative values.
            LlinearPredictor_inSample(i, 0) = Math.Exp(LlinearPredictor_inSample(i, 0))
        Next


        ' In Sample prediction needed only
        If (IsNothing(timeSeriesOutSample) OrElse UBound(timeSeriesOutSample, 1) = -1) Then

            Return LlinearPredictor_inSample

            ' In Sample and Out of Sample prediction needed 
        Else
            ' FIRST out of sample  
            LtimePeriods_No_outSample = UBound(timeSeriesOutSample, 1)

            Dim LmyOutput_outSample(LtimePeriods_No_outSample, 0) As Object

            LmyOutput_outSample = XLLContainer.sMxMult(XLLContainer.sMxBindCols(XLLContainer.sMxOnes(LtimePeriods_No_outSample + 1, 1), timeSeriesOutSample), LBeta)

            For i = 0 To LtimePeriods_No_outSample
                ' Out-of-sample means follow the same rule, so in-sample and out-of-sample values
                ' in the result are directly comparable.
                LmyOutput_outSample(i, 0) = Math.Exp(LmyOutput_outSample(i, 0))
            Next

            ' THEN in + out 
            LtimePeriods_No_inSample = LtimePeriods_No_inSample + LtimePeriods_No_outSample + 1

            Dim LcompleteSample(LtimePeriods_No_inSample, 0) As Object
            For i = 0 To LmyOutput_inSample_UBound
                LcompleteSample(i, 0) = LlinearPredictor_inSample(i, 0)
            Next
            For i = 0 To LtimePeriods_No_outSample
                LcompleteSample(i + LmyOutput_inSample_UBound + 1, 0) = LmyOutput_outSample(i, 0)
            Next
            ' As in the other functions, the stacked column lets in-sample fits and forecasts be
            ' returned as one contiguous array.
            Return LcompleteSample

        End If

    End Function

#End Region

#End Region

End Module
