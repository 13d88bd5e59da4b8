' Applies one named transformation, written as a string such as Name(arg1,arg2), to a
' single-column worksheet time series and returns a column of results. An empty transformation
' string returns the input unchanged. Otherwise the string is split into a name and arguments,
' worksheet missing values are converted, and the column is wrapped in a NumericalVariable. The
' name then picks one of three paths: library transforms fall through to a final conversion,
' hand-coded formulas fill an Object(,) column, and the ARIMA-based fits return the model's
' predicted values.
Option Strict Off
Option Explicit On

Imports System.Globalization


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

#Region "TimeSeriesClass_functions"

        'This function applies transformations to the time series
        Private Shared Function sTimeSeriesTransform_Auxiliary2(TimeSeries As Object(,), TransformationString As String) As Object


            ' Comparing with "" also catches Nothing in Visual Basic, so a null transformation
            ' string returns the series untouched as well.
            If TransformationString = "" Then
                Return TimeSeries
            End If

            Dim nrow, ncolumn As Integer

            nrow = UBound(TimeSeries, 1)

            ncolumn = UBound(TimeSeries, 2)


            Dim xMathNetTransformedData As Extreme.Statistics.NumericalVariable
            Dim objTimeSeries As Extreme.Statistics.NumericalVariable
            Dim xMathNetAttemptedTransformedData As Object
            Dim i As Integer

            Dim n As Integer
            Dim args() As Object

            Dim words() As String

            xMathNetTransformedData = Nothing
            xMathNetAttemptedTransformedData = Nothing

            i = 0
            args = Nothing


            ' words(0) becomes the transformation name and words(1) onward become its arguments,
            ' so "Lag(3)" should give the name Lag and one argument.
            words = sStringSplit(TransformationString, "(", ",", ")")
            n = UBound(words)
            ' When there are no arguments n is 0 and ReDim args(-1) makes an empty array, so a
            ' case that reads args(0) without an argument fails there.
            ReDim args(n - 1)

            If n > 0 Then
                For i = 0 To n - 1
                    args(i) = words(i + 1)
                Next i
            End If


            Dim xTimeSeries As Double(,)
            ' Worksheet missing-value markers are converted before the data reaches the statistics
            ' library, so its NaN-aware methods see them as missing.
            xTimeSeries = xFromExcelMissingValueToExtremeMissingValue(TimeSeries)


            objTimeSeries = New Extreme.Statistics.NumericalVariable("ts", xFromDouble2dTo1d(xTimeSeries))

            Dim objAttemptedTimeSeries As Extreme.Statistics.NumericalVariable
            objAttemptedTimeSeries = Nothing

            Dim xAttemptedTransformedData As Object

            ' Both sides go through UCase, so matching is case-insensitive: "log" and "LOG" pick
            ' the same branch.
            Select Case UCase(words(0))

                Case UCase("Exp")
                    xMathNetTransformedData = objTimeSeries.Transforms.Exp

                Case UCase("Log")
                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)
                    ' n is the last row index of the column, so every loop below runs over rows 0
                    ' to n inclusive.
                    n = UBound(xMathNetAttemptedTransformedData)

                    For i = 0 To n
                        ' Zero and negative values have no real logarithm, so they become the
                        ' default missing value instead of raising an error or returning NaN.
                        If objTimeSeries(i) <= 0 OrElse sIsExcelDefaultMissingValue(objTimeSeries(i)) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            xMathNetAttemptedTransformedData(i, 0) = Math.Log(objTimeSeries(i))
                        End If
                    Next i

                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)

                Case UCase("Sqrt")
                    xMathNetTransformedData = objTimeSeries.Transforms.Sqrt

                Case UCase("Normalization")
                    xMathNetTransformedData = objTimeSeries.Normalize()

                Case UCase("Abs")

                    xMathNetTransformedData = objTimeSeries.Transforms.Abs

                Case UCase("Lag")
                    ' The lag length comes from the first argument, and CInt rounds a text such as
                    ' "2.6" to 3.
                    xMathNetTransformedData = objTimeSeries.Transforms.GetLag(CInt(args(0)))

                Case UCase("Seasonal_Difference")

                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)

                    n = UBound(xMathNetAttemptedTransformedData)

                    Dim nobjAttemptedTimeSeries2 As Integer
                    ' The seasonal period comes from the first argument. For a period of 4, row i
                    ' holds x(i) - x(i-4).
                    nobjAttemptedTimeSeries2 = CInt(args(0))

                    ' Starting at the period keeps i - period at zero or above, so the earlier
                    ' lookback never goes outside the column.
                    For i = nobjAttemptedTimeSeries2 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Or sIsExcelDefaultMissingValue(objTimeSeries(i - nobjAttemptedTimeSeries2)) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            xMathNetAttemptedTransformedData(i, 0) = (objTimeSeries(i) - objTimeSeries(i - nobjAttemptedTimeSeries2))
                        End If

                    Next i

                    ' The first period rows have no value one season back, so they are marked
                    ' missing. For period 4, rows 0 to 3 are missing.
                    For i = 0 To nobjAttemptedTimeSeries2 - 1
                        xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                    Next i
                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)


                Case UCase("1st_Difference")

                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)
                    n = UBound(xMathNetAttemptedTransformedData)
                    For i = 1 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Or sIsExcelDefaultMissingValue(objTimeSeries(i - 1)) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            xMathNetAttemptedTransformedData(i, 0) = (objTimeSeries(i) - objTimeSeries(i - 1))
                        End If
                    Next i
                    ' Row 0 has no previous value, so the first difference has no result there.
                    xMathNetAttemptedTransformedData(0, 0) = globalExcelDefaultMissingValue
                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)

                Case UCase("2nd_Difference")
                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)

                    n = UBound(xMathNetAttemptedTransformedData)

                    For i = 2 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Or sIsExcelDefaultMissingValue(objTimeSeries(i - 1)) Or sIsExcelDefaultMissingValue(objTimeSeries(i - 1)) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            ' This is x(i) - 2x(i-1) + x(i-2). For 1, 4, 9 it gives 9 - 8 + 1 = 2.
                            xMathNetAttemptedTransformedData(i, 0) = (objTimeSeries(i) - 2 * objTimeSeries(i - 1) + objTimeSeries(i - 2))
                        End If
                    Next i

                    ' The first two rows lack the two earlier values the formula needs, so both
                    ' are marked missing.
                    xMathNetAttemptedTransformedData(0, 0) = globalExcelDefaultMissingValue
                    xMathNetAttemptedTransformedData(1, 0) = globalExcelDefaultMissingValue
                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)

                Case UCase("Returns")

                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)

                    n = UBound(xMathNetAttemptedTransformedData)

                    For i = 1 To n
                        ' A return is only computed when both values are nonzero and have the same
                        ' sign. A zero or a sign change gives the missing value, which avoids
                        ' dividing by zero and avoids ratios across a sign change.
                        If objTimeSeries(i) = 0 Or objTimeSeries(i - 1) = 0 OrElse (objTimeSeries(i - 1) < 0 And objTimeSeries(i) > 0) OrElse (objTimeSeries(i - 1) > 0 And objTimeSeries(i) < 0) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            ' Simple return: for 100 followed by 110 the result is 110/100 - 1 =
                            ' 0.1.
                            xMathNetAttemptedTransformedData(i, 0) = objTimeSeries(i) / objTimeSeries(i - 1) - 1
                        End If
                        xMathNetAttemptedTransformedData(0, 0) = globalExcelDefaultMissingValue
                    Next i
                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)

                Case UCase("AccumulatedReturns")
                    Dim xAccumulatedReturns As Object(,)
                    ' The column is used as the running compounded total. Missing rows count as a
                    ' zero return, so they carry the running total forward unchanged.
                    xAccumulatedReturns = xFromNumericalVariable(objTimeSeries)
                    n = UBound(xAccumulatedReturns)
                    xMathNetAttemptedTransformedData = New Object(n, 0) {}

                    For i = 0 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Then
                            xAccumulatedReturns(i, 0) = 0.0#
                        End If
                    Next

                    For i = 1 To n
                        ' Each entry compounds on the previous total. For returns 0.1 and 0.2, row
                        ' 1 becomes 1.1 × 1.2 - 1 = 0.32.
                        xAccumulatedReturns(i, 0) = (1 + xAccumulatedReturns(i, 0)) * (1 + xAccumulatedReturns(i - 1, 0)) - 1
                    Next

                    ' Row 0 is the first return itself, or missing if the input is missing there.
                    If sIsExcelDefaultMissingValue(objTimeSeries(0)) Then
                        xMathNetAttemptedTransformedData(0, 0) = globalExcelDefaultMissingValue
                    Else
                        xMathNetAttemptedTransformedData(0, 0) = objTimeSeries(0)
                    End If

                    For i = 1 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            ' For a present row this gives the same compounded total as the
                            ' running column. A missing input row stays missing in the output,
                            ' while the total behind it carries on for later rows.
                            xMathNetAttemptedTransformedData(i, 0) = (1 + objTimeSeries(i)) * (1 + xAccumulatedReturns(i - 1, 0)) - 1
                        End If
                    Next

                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)

                Case UCase("AccumulatedLogReturns")

                    Dim xLogReturns As Object(,)
                    xLogReturns = xFromNumericalVariable(objTimeSeries)
                    n = UBound(xLogReturns)


                    ' The output is a fresh array, kept separate from xLogReturns, because that
                    ' array is overwritten with running sums.
                    xMathNetAttemptedTransformedData = New Object(n, 0) {}
                    For i = 0 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Then
                            xLogReturns(i, 0) = 0.0#
                        End If
                    Next

                    For i = 1 To n
                        ' Log returns add up instead of compounding. For 0.1, 0.2, missing, 0.3
                        ' the running sums are 0.1, 0.3, 0.3, 0.6.
                        xLogReturns(i, 0) = xLogReturns(i, 0) + xLogReturns(i - 1, 0)
                    Next

                    If sIsExcelDefaultMissingValue(objTimeSeries(0)) Then
                        xMathNetAttemptedTransformedData(0, 0) = globalExcelDefaultMissingValue
                    Else
                        xMathNetAttemptedTransformedData(0, 0) = objTimeSeries(0)
                    End If

                    For i = 1 To n
                        If sIsExcelDefaultMissingValue(objTimeSeries(i)) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            ' Continuing that example, the output is 0.1, 0.3, missing, 0.6:
                            ' missing input rows stay missing, but the sum behind them carries on.
                            xMathNetAttemptedTransformedData(i, 0) = objTimeSeries(i) + xLogReturns(i - 1, 0)
                        End If
                    Next

                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)


                Case UCase("LogReturns")
                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)
                    n = UBound(xMathNetAttemptedTransformedData)

                    For i = 1 To n
                        ' This uses the same zero and sign-change guard as Returns, so the ratio
                        ' passed to Math.Log is always positive.
                        If objTimeSeries(i) = 0 Or objTimeSeries(i - 1) = 0 OrElse (objTimeSeries(i - 1) < 0 And objTimeSeries(i) > 0) OrElse (objTimeSeries(i - 1) > 0 And objTimeSeries(i) < 0) Then
                            xMathNetAttemptedTransformedData(i, 0) = globalExcelDefaultMissingValue
                        Else
                            ' For 100 followed by 110, the result is ln(1.1), about 0.0953.
                            xMathNetAttemptedTransformedData(i, 0) = Math.Log(objTimeSeries(i) / objTimeSeries(i - 1))
                        End If
                        xMathNetAttemptedTransformedData(0, 0) = globalExcelDefaultMissingValue
                    Next i
                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)

                Case UCase("Square")
                    ' Each element is written by index through xMathNetTransformedData and then
                    ' converted by the shared exit below.
                    xMathNetTransformedData = objTimeSeries
                    For i = 0 To objTimeSeries.Length - 1
                        xMathNetTransformedData(i) = objTimeSeries(i) ^ 2
                    Next i


                Case UCase("Series-Mean_Squared")
                    xMathNetTransformedData = objTimeSeries
                    Dim ts_p_mean As Double
                    ' The mean is taken once, before the loop writes any element, so every squared
                    ' deviation uses the mean of the original values.
                    ts_p_mean = objTimeSeries.Mean
                    For i = 0 To objTimeSeries.Length - 1
                        xMathNetTransformedData(i) = (objTimeSeries(i) - ts_p_mean) ^ 2
                    Next i

                Case UCase("Power")
                    xMathNetTransformedData = objTimeSeries
                    Dim ts_r As Double
                    ' InvariantCulture makes "0.5" parse with a decimal point whatever the user's
                    ' regional settings are.
                    ts_r = Double.Parse(args(0), CultureInfo.InvariantCulture)

                    For i = 0 To objTimeSeries.Length - 1
                        xMathNetTransformedData(i) = objTimeSeries(i) ^ ts_r
                    Next i

                Case UCase("FITTED_AR")

                    ' ProcessMissingValues is called with the series mean before the model is
                    ' built, so the fit runs on the processed series.
                    objTimeSeries.ProcessMissingValues(5, objTimeSeries.Mean)

                    Dim arima As Extreme.Statistics.TimeSeriesAnalysis.ArimaModel
                    ' In ArimaModel(series, p, d, q) the first argument sets the autoregressive
                    ' order and no differencing or moving-average terms are used. The result is
                    ' the model's fitted values, not a forecast.
                    arima = New Extreme.Statistics.TimeSeriesAnalysis.ArimaModel(objTimeSeries, CInt(args(0)), 0, 0)
                    arima.Compute()
                    Dim Predicted As Extreme.Mathematics.Vector
                    Predicted = arima.PredictedValues
                    Return xFromVector(Predicted)

                Case UCase("FITTED_MA")
                    objTimeSeries.ProcessMissingValues(5, objTimeSeries.Mean)

                    Dim arima As Extreme.Statistics.TimeSeriesAnalysis.ArimaModel
                    ' This mirrors FITTED_AR, with the first argument used as the moving-average
                    ' order instead.
                    arima = New Extreme.Statistics.TimeSeriesAnalysis.ArimaModel(objTimeSeries, 0, 0, CInt(args(0)))
                    arima.Compute()
                    Dim Predicted As Extreme.Mathematics.Vector
                    Predicted = arima.PredictedValues
                    Return xFromVector(Predicted)

                Case UCase("FITTED_ARIMA")
                    objTimeSeries.ProcessMissingValues(5, objTimeSeries.Mean)
                    Dim arima As Extreme.Statistics.TimeSeriesAnalysis.ArimaModel
                    ' All three orders (AR, differencing, MA) come from the arguments, so this
                    ' case needs three of them.
                    arima = New Extreme.Statistics.TimeSeriesAnalysis.ArimaModel(objTimeSeries, CInt(args(0)), CInt(args(1)), CInt(args(2)))
                    arima.Compute()
                    Dim Predicted As Extreme.Mathematics.Vector
                    Predicted = arima.PredictedValues
                    Return xFromVector(Predicted)


                Case UCase("EWMA")

                    ' Missing values are processed first, so the recursion never carries a missing
                    ' value forward into later rows.
                    objTimeSeries.ProcessMissingValues(5, objTimeSeries.Mean)
                    xMathNetAttemptedTransformedData = xFromNumericalVariable(objTimeSeries)

                    Dim ts_p_a As Double
                    ts_p_a = Double.Parse(args(0), CultureInfo.InvariantCulture)

                    n = UBound(xMathNetAttemptedTransformedData)
                    ' The smoothed series starts at the first observation.
                    xMathNetAttemptedTransformedData(0, 0) = objTimeSeries(0)

                    For i = 1 To n
                        ' The argument weights the previous smoothed value. With a = 0.9, inputs
                        ' 10 then 20 give 10 and then 0.1 × 20 + 0.9 × 10 = 11.
                        xMathNetAttemptedTransformedData(i, 0) = objTimeSeries(i) * (1 - ts_p_a) + xMathNetAttemptedTransformedData(i - 1, 0) * ts_p_a
                    Next

                    Return sReplaceAnyMissingValueToDefaultMissingValue(xMathNetAttemptedTransformedData)


                Case UCase("FITTED_Garch")

                    Dim ts_p_mean As Double
                    ' The mean is computed before the squaring loop changes objTimeSeries in
                    ' place.
                    ts_p_mean = objTimeSeries.Mean

                    For i = 0 To objTimeSeries.Length - 1
                        If Not Double.IsNaN(objTimeSeries(i)) Then
                            ' Each present value is replaced by its squared deviation from the
                            ' mean, and NaN entries are skipped so they stay missing for
                            ' ProcessMissingValues below.
                            objTimeSeries(i) = (objTimeSeries(i) - ts_p_mean) ^ 2
                        End If
                    Next

                    objTimeSeries.ProcessMissingValues(5, objTimeSeries.Mean)

                    Dim arima As Extreme.Statistics.TimeSeriesAnalysis.ArimaModel
                    ' An ARMA model with orders from the first two arguments is fitted to the
                    ' squared deviations, and its predicted values are returned as the fitted
                    ' variance-like series.
                    arima = New Extreme.Statistics.TimeSeriesAnalysis.ArimaModel(objTimeSeries, CInt(args(0)), 0, CInt(args(1)))
                    arima.Compute()
                    Dim Predicted As Extreme.Mathematics.Vector
                    Predicted = arima.PredictedValues
                    Return xFromVector(Predicted)

            End Select


            ' Only the library-transform branches and the elementwise power branches reach this
            ' line; every other branch has already returned its own column.
            xAttemptedTransformedData = xFromNumericalVariable(xMathNetTransformedData)
            Return xAttemptedTransformedData



        End Function

#End Region


    End Class

End Class
