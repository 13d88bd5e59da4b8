' Produces in-sample fitted values and out-of-sample forecasts for a single-column time series,
' whose values are read from column 0 of TimeSeries. Two functions fit polynomial time trends
' through sTimeSeriesTransform and sMultipleLinearRegression_Model; the cubic one then predicts
' from the shared SAFEEconometricsGlobals.globalMultipleLinearRegressionModel. The Holt-Winters,
' Holt linear, last-value, historical-mean and moving-average functions each return an (n +
' ForecastPeriods) by 1 matrix. In that matrix, row i holds a one-step-ahead fit from data before
' i, the rows before the first fit hold the Excel default missing value, and the forecasts follow
' the last observation. The moving-average function also writes fit statistics into the shared
' globalModelComparisonVector, replacing whatever an earlier call left there.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer
        ''' <summary>
        ''' Fits Y on a constant, t, t squared and t cubed, then predicts from the shared global
        ''' regression model, passing one design row per forecast period or Nothing when
        ''' ForecastPeriods is zero or negative.
        ''' </summary>
        Public Shared Function sTimeSeriesCubicTimeTendency_Predicted(TimeSeries As Object(,), ForecastPeriods As Integer) As Object
            Dim MultipleLinearRegression_Regression As Object(,)
            Dim RegressionModel As String

            RegressionModel = "Y = C + TIME +TIME[SQUARE]+TIME[POWER(3)]"
            Dim TimeSeriesTransformation_Matrix As Object(,) = sTimeSeriesTransform(TimeSeries, RegressionModel)
            ' The first name is the dependent column and the rest follow RegressionModel's term
            ' order, which is the same order as the forecast design columns built below: constant,
            ' t, t squared, t cubed.
            MultipleLinearRegression_Regression = sMultipleLinearRegression_Model(TimeSeriesTransformation_Matrix, New Object() {"Y", "C", "TIME", "TIME[SQUARE]", "TIME[POWER(3)]"})

            Dim ForecastMatrix As Object(,)
            If (ForecastPeriods > 0) Then
                ' Initializing Return Matrix
                Dim Cols As Integer
                Dim Rows As Integer
                Dim Matrix As Object(,)


                ' ReDim bounds are inclusive, so an upper bound of ForecastPeriods - 1 gives
                ' exactly ForecastPeriods rows.
                Rows = ForecastPeriods - 1
                Cols = 3
                ReDim Matrix(Rows, Cols)

                For rowItem As Integer = 0 To Rows
                    Matrix(rowItem, 0) = 1
                    ' The time index continues past the data. With 10 observations, UBound is 9,
                    ' so the first forecast row gets t = 9 + 1 + 0 + 1 = 11, then 121 and 1331 in
                    ' the next two columns.
                    Matrix(rowItem, 1) = UBound(TimeSeries) + 1 + rowItem + 1
                    Matrix(rowItem, 2) = (UBound(TimeSeries) + 1 + rowItem + 1) ^ 2
                    Matrix(rowItem, 3) = (UBound(TimeSeries) + 1 + rowItem + 1) ^ 3
                Next rowItem
                ' The model passed in is the shared global, not
                ' MultipleLinearRegression_Regression, so the prediction depends on what that
                ' global holds when this line runs.
                ForecastMatrix = SAFEExtreme.xGetLinearRegressionPredictedINandOUT(SAFEEconometricsGlobals.globalMultipleLinearRegressionModel, Matrix)
            Else
                ForecastMatrix = SAFEExtreme.xGetLinearRegressionPredictedINandOUT(SAFEEconometricsGlobals.globalMultipleLinearRegressionModel, Nothing)
            End If
            sTimeSeriesCubicTimeTendency_Predicted = ForecastMatrix
        End Function
        ''' <summary>
        ''' Fits the straight-line trend Y = C + TIME and returns the regression result as built by
        ''' sMultipleLinearRegression_Model.
        ''' </summary>
        Public Shared Function sTimeSeriesLinearTimeTendency_Model(TimeSeries As Object(,), ForecastPeriods As Integer) As Object
            Dim MultipleLinearRegression_Regression As Object(,)
            Dim RegressionModel As String

            RegressionModel = "Y = C + TIME"
            Dim TimeSeriesTransformation_Matrix As Object(,) = sTimeSeriesTransform(TimeSeries, RegressionModel)
            MultipleLinearRegression_Regression = sMultipleLinearRegression_Model(TimeSeriesTransformation_Matrix, New Object() {"Y", "C", "TIME"})

            sTimeSeriesLinearTimeTendency_Model = MultipleLinearRegression_Regression

        End Function

        ''' <summary>
        ''' Multiplicative Holt-Winters with level T1, trend T2 and seasonal factors S. Its
        ''' preconditions are SeasonalCycle of at least 2, since the initial trend divides by
        ''' SeasonalCycle - 1, and at least SeasonalCycle observations.
        ''' </summary>
        Public Shared Function sTimeSeriesHoltWintersMultiplicative_Predicted(TimeSeries As Object(,), Alpha As Double, Beta As Double, Gamma As Double, SeasonalCycle As Integer, ForecastPeriods As Integer) As Object
            Dim MatrixA As Object(,)


            Dim j As Double
            Dim i As Integer
            Dim k As Integer
            ' Y is the last row index, so the series has Y + 1 values.
            Dim Y As Integer = UBound(TimeSeries)
            Dim T1 As Double() = New Double(Y) {}
            Dim T2 As Double() = New Double(Y) {}
            Dim S As Double() = New Double(Y) {}
            k = ForecastPeriods
            j = 0
            'Initialization
            For i = 0 To SeasonalCycle - 1
                j += TimeSeries(i, 0)
            Next i
            j = j / SeasonalCycle
            ' The first level is the mean of the first cycle and sits at the cycle's last index,
            ' so the smoothing loop can start at index SeasonalCycle and read index i - 1.
            T1(SeasonalCycle - 1) = j
            ' The initial trend is the average step across the first cycle, e.g. values 10 and 16
            ' at positions 0 and 3 with a cycle of 4 give (16 - 10) / 3 = 2.
            T2(SeasonalCycle - 1) = (TimeSeries(SeasonalCycle - 1, 0) - TimeSeries(0, 0)) / (SeasonalCycle - 1)
            For i = 0 To SeasonalCycle - 1
                ' Each initial seasonal factor is the value's ratio to the first-cycle mean, so a
                ' value equal to the mean gets factor 1.
                S(i) = TimeSeries(i, 0) / j
            Next i
            For i = SeasonalCycle To Y
                ' Each seasonal lookup uses S from one full cycle earlier, because S(i) itself is
                ' only updated after the level and trend for step i.
                T1(i) = Alpha * TimeSeries(i, 0) / S(i - SeasonalCycle) + (1 - Alpha) * (T1(i - 1) + T2(i - 1))
                T2(i) = Beta * (T1(i) - T1(i - 1)) + (1 - Beta) * T2(i - 1)
                S(i) = Gamma * TimeSeries(i, 0) / T1(i) + (1 - Gamma) * S(i - SeasonalCycle)
            Next i
            'Predict
            ReDim MatrixA(Y + k, 0)
            For i = 0 To SeasonalCycle - 1
                MatrixA(i, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
            Next i
            For i = SeasonalCycle To Y
                ' The fitted value for row i uses only state up to i - 1, so it is a true
                ' one-step-ahead prediction.
                MatrixA(i, 0) = (T1(i - 1) + T2(i - 1)) * S(i - SeasonalCycle)
            Next i
            Dim A As Double = T1(Y)
            Dim b As Double = T2(Y)
            Dim Lv As Double()
            ReDim Lv(SeasonalCycle - 1)
            For i = 0 To SeasonalCycle - 1
                ' Lv copies the last full cycle of factors, S(Y - SeasonalCycle + 1) to S(Y). With
                ' cycle 4 and Y = 11 that is S(8) to S(11), and S(8) is the factor for position
                ' 12.
                Lv(i) = S(Y - SeasonalCycle + i + 1)
            Next i
            Dim t As Integer = 0
            For ti = 1 To k
                ' The horizon ti scales the trend, while t cycles through Lv and wraps at
                ' SeasonalCycle, so forecast 5 of a cycle-4 series reuses Lv(0).
                MatrixA(Y + ti, 0) = (A + ti * b) * Lv(t)

                t += 1
                If t >= SeasonalCycle Then t = 0
            Next ti
            sTimeSeriesHoltWintersMultiplicative_Predicted = MatrixA

        End Function

        ''' <summary>
        ''' Additive Holt-Winters with the same structure, state arrays and preconditions as the
        ''' multiplicative version, but seasonality is added and subtracted instead of multiplied
        ''' and divided.
        ''' </summary>
        Public Shared Function sTimeSeriesHoltWintersAdditive_Predicted(TimeSeries As Object(,), Alpha As Double, Beta As Double, Gamma As Double, SeasonalCycle As Integer, ForecastPeriods As Integer) As Object
            Dim MatrixA As Object(,)


            Dim j As Double
            Dim i As Integer
            Dim k As Integer
            Dim Y As Integer = UBound(TimeSeries)
            Dim T1 As Double() = New Double(Y) {}
            Dim T2 As Double() = New Double(Y) {}
            Dim S As Double() = New Double(Y) {}
            k = ForecastPeriods
            j = 0
            'Initialization
            For i = 0 To SeasonalCycle - 1
                j += TimeSeries(i, 0)
            Next i
            j = j / SeasonalCycle
            T1(SeasonalCycle - 1) = j
            T2(SeasonalCycle - 1) = (TimeSeries(SeasonalCycle - 1, 0) - TimeSeries(0, 0)) / (SeasonalCycle - 1)
            For i = 0 To SeasonalCycle - 1
                ' Initial seasonal terms are deviations from the first-cycle mean, so they sum to
                ' zero across that cycle.
                S(i) = TimeSeries(i, 0) - j
            Next i
            For i = SeasonalCycle To Y
                T1(i) = Alpha * (TimeSeries(i, 0) - S(i - SeasonalCycle)) + (1 - Alpha) * (T1(i - 1) + T2(i - 1))
                T2(i) = Beta * (T1(i) - T1(i - 1)) + (1 - Beta) * T2(i - 1)
                S(i) = Gamma * (TimeSeries(i, 0) - T1(i)) + (1 - Gamma) * S(i - SeasonalCycle)
            Next i
            'Predict
            ReDim MatrixA(Y + k, 0)
            For i = 0 To SeasonalCycle - 1
                MatrixA(i, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
            Next i
            For i = SeasonalCycle To Y
                ' The one-step-ahead fit is the previous level plus the previous trend plus the
                ' seasonal term from one cycle back.
                MatrixA(i, 0) = T1(i - 1) + T2(i - 1) + S(i - SeasonalCycle)
            Next i
            Dim A As Double = T1(Y)
            Dim b As Double = T2(Y)
            Dim Lv As Double()
            ReDim Lv(SeasonalCycle - 1)
            For i = 0 To SeasonalCycle - 1
                Lv(i) = S(Y - SeasonalCycle + i + 1)
            Next i
            Dim t As Integer = 0
            For ti = 1 To k
                ' The forecast is the last level plus ti trend steps plus the seasonal term for
                ' that position in the cycle.
                MatrixA(Y + ti, 0) = A + ti * b + Lv(t)
                t += 1
                If t >= SeasonalCycle Then t = 0
            Next ti
            sTimeSeriesHoltWintersAdditive_Predicted = MatrixA

        End Function

        ''' <summary>
        ''' Holt's linear exponential smoothing, a level plus a trend with no seasonality, which
        ''' needs only one prior observation.
        ''' </summary>
        Public Shared Function sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted(TimeSeries As Object(,), Alpha As Double, Beta As Double, ForecastPeriods As Integer) As Object

            Dim MatrixA As Object(,)


            Dim i As Integer
            Dim j As Double
            Dim T As Double
            Dim k As Integer
            Dim Y As Integer = UBound(TimeSeries)
            Dim Lv As Double() = New Double(Y) {}
            Dim b As Double() = New Double(Y) {}
            k = ForecastPeriods
            'Initialization
            Lv(0) = TimeSeries(0, 0)
            ' Starting with the level at the first value and a zero trend makes the fit for row 1
            ' equal to the first observation.
            b(0) = 0

            For i = 1 To Y
                Lv(i) = Alpha * TimeSeries(i, 0) + (1 - Alpha) * (Lv(i - 1) + b(i - 1))
                b(i) = Beta * (Lv(i) - Lv(i - 1)) + (1 - Beta) * b(i - 1)
            Next i
            'Predict
            ReDim MatrixA(Y + k, 0)
            MatrixA(0, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
            For i = 1 To Y
                ' Row i is forecast from the level and trend after observation i - 1; row 0 has no
                ' history and holds the missing value.
                MatrixA(i, 0) = Lv(i - 1) + b(i - 1)
            Next i
            j = Lv(Y)
            T = b(Y)
            For i = 1 To k
                ' Forecasts extend the final level linearly, e.g. level 50 and trend 2 give 52,
                ' 54, 56 for three periods.
                MatrixA(Y + i, 0) = j + i * T
            Next i
            sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted = MatrixA

        End Function


        ''' <summary>
        ''' Naive forecast in which each fitted row repeats the previous observation and every
        ''' forecast repeats the final one.
        ''' </summary>
        Public Shared Function sTimeSeriesLastValue_Predicted(TimeSeries As Object(,), ForecastPeriods As Integer) As Object

            Dim MatrixA As Object(,)

            Dim i As Integer
            Dim Y As Integer = UBound(TimeSeries)
            Dim k As Integer = ForecastPeriods
            Dim result As Double
            ReDim MatrixA(Y + k, 0)
            MatrixA(0, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
            For i = 1 To Y
                MatrixA(i, 0) = TimeSeries(i - 1, 0)
            Next i
            result = TimeSeries(Y, 0)
            For i = 1 To k
                MatrixA(Y + i, 0) = result
            Next i
            sTimeSeriesLastValue_Predicted = MatrixA

        End Function

        ''' <summary>
        ''' Forecasts with the mean of all data seen so far, fitted one step ahead.
        ''' </summary>
        Public Shared Function sTimeSeriesHistoricalMean_Predicted(TimeSeries As Object(,), ForecastPeriods As Integer) As Object

            Dim MatrixA As Object(,)


            Dim i As Integer
            Dim Y As Integer = UBound(TimeSeries)
            Dim Lv As Double() = New Double(Y) {}
            Dim k As Integer = ForecastPeriods
            Dim j As Double
            Lv(0) = TimeSeries(0, 0)
            For i = 1 To Y
                ' Lv(i) is the running mean of rows 0 to i, updated without re-summing. For values
                ' 2, 4, 6 this gives Lv = 2, then (2 * 1 + 4) / 2 = 3, then (3 * 2 + 6) / 3 = 4.
                Lv(i) = (Lv(i - 1) * i + TimeSeries(i, 0)) / (i + 1)
            Next i
            ReDim MatrixA(Y + k, 0)
            MatrixA(0, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
            For i = 1 To Y
                MatrixA(i, 0) = Lv(i - 1)
            Next i
            j = Lv(Y)
            For i = 1 To k
                MatrixA(Y + i, 0) = j
            Next i
            sTimeSeriesHistoricalMean_Predicted = MatrixA

        End Function
        ''' <summary>
        ''' Simple moving average over AveragePeriods values. It also computes residual statistics
        ''' and stores them in the shared model comparison vector. It needs AveragePeriods between 1
        ''' and Y, because the forecast step indexes TimeSeries(Y - AveragePeriods).
        ''' </summary>
        Public Shared Function sTimeSeriesMovingAverage_Predicted(TimeSeries As Object(,), AveragePeriods As Integer, ForecastPeriods As Integer) As Object

            Dim MatrixA As Object(,)


            Dim i As Integer
            Dim j As Double
            Dim Lv As Double()
            Dim m As Double
            Dim k As Integer
            Dim Y As Integer = UBound(TimeSeries)
            Lv = New Double(Y) {}
            k = AveragePeriods
            Dim LForecast As Integer = ForecastPeriods
            ReDim MatrixA(Y + LForecast, 0)
            For i = 0 To k - 1
                MatrixA(i, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
            Next i
            j = 0
            For i = k To Y
                j = 0
                For ii = 0 To k - 1
                    ' The window for row i covers rows i - k to i - 1, excluding row i itself, so
                    ' the fit is one step ahead.
                    j += TimeSeries(i - ii - 1, 0)
                Next ii
                MatrixA(i, 0) = j / k
            Next i
            ' After the loop, j holds the sum for the window ending at Y - 1. Adding the last
            ' value and dropping the oldest gives the average of the final k values. With k = 3
            ' and Y = 5: (x2 + x3 + x4 + x5 - x2) / 3 = (x3 + x4 + x5) / 3.
            m = (j + TimeSeries(Y, 0) - TimeSeries(Y - k, 0)) / k
            For i = 1 To LForecast
                MatrixA(Y + i, 0) = m
            Next i

            Dim TimeSeriesResiduals As Object(,)
            ReDim TimeSeriesResiduals(UBound(TimeSeries), 0)
            Dim TimeSeriesResiduals_CountValues As Integer
            Dim TimeSeriesResiduals_SD As Object
            Dim TimeSeriesResiduals_SD_Matrix As Object
            Dim ObsMean As Double
            Dim TotalSumSquares As Double
            Dim ResidualsMean As Double
            Dim RMSSE As Object

            TimeSeriesResiduals_CountValues = 0
            TimeSeriesResiduals_SD = Nothing
            RMSSE = Nothing

            ' Only in-sample rows are checked, and a residual exists only where a fitted value
            ' exists, so the first k rows stay marked missing.
            For rowitem = 0 To UBound(TimeSeries)
                If Not sIsExcelDefaultMissingValue(MatrixA(rowitem, 0)) Then
                    TimeSeriesResiduals_CountValues += 1
                    TimeSeriesResiduals(rowitem, 0) = TimeSeries(rowitem, 0) - MatrixA(rowitem, 0)
                Else
                    TimeSeriesResiduals(rowitem, 0) = SAFEGeneralGlobals.globalExcelDefaultMissingValue
                End If
            Next rowitem

            TotalSumSquares = 0.0#
            ResidualsMean = 0.0#

            If TimeSeriesResiduals_CountValues > 0 Then
                ' The missing markers are stripped before the standard deviation, so only real
                ' residuals enter it, and the 1x1 result is read at (0, 0).
                Dim TimeSeriesResidualsWithoutDefaultMissingValues = sTimeSeriesMissingValuesOmit(TimeSeriesResiduals)

                TimeSeriesResiduals_SD_Matrix = sMxStandardDeviation(TimeSeriesResidualsWithoutDefaultMissingValues, sMissing)
                TimeSeriesResiduals_SD = TimeSeriesResiduals_SD_Matrix(0, 0)

                ObsMean = 0.0#
                For rowItem = 0 To UBound(TimeSeries)
                    If Not sIsExcelDefaultMissingValue(MatrixA(rowItem, 0)) Then
                        ObsMean += (TimeSeries(rowItem, 0))

                    End If
                Next rowItem
                ' ObsMean averages only the observations that have a fitted value, matching the
                ' rows used for the residuals.
                ObsMean = ObsMean / TimeSeriesResiduals_CountValues


                For rowItem = 0 To UBound(TimeSeries)
                    If Not sIsExcelDefaultMissingValue(MatrixA(rowItem, 0)) Then
                        TotalSumSquares += ((TimeSeries(rowItem, 0) - ObsMean) ^ 2)
                        ' Despite its name, ResidualsMean accumulates the sum of squared
                        ' residuals, not a mean.
                        ResidualsMean += (TimeSeriesResiduals(rowItem, 0) ^ 2)

                    End If
                Next rowItem

                ' This is one minus the residual sum of squares over the total sum of squares. If
                ' every compared observation equals ObsMean, the Double division by zero yields an
                ' infinite or NaN result rather than an exception. When no row has a fit, RMSSE
                ' stays Nothing.
                RMSSE = 1 - (ResidualsMean / TotalSumSquares)

            End If

            ' Every slot is cleared first so no statistic from a previous model call survives. The
            ' explicit writes below need the vector to have at least 10 slots.
            For t As Integer = 0 To UBound(SAFEEconometricsGlobals.globalModelComparisonVector)
                SAFEEconometricsGlobals.globalModelComparisonVector(t) = Nothing
            Next t
            SAFEEconometricsGlobals.globalModelComparisonVector(0) = RMSSE
            SAFEEconometricsGlobals.globalModelComparisonVector(1) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(2) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(3) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(4) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(5) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(6) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(7) = Nothing
            SAFEEconometricsGlobals.globalModelComparisonVector(8) = 1
            ' Slot 9 gets the residual standard deviation, or Nothing when no row had a fitted
            ' value.
            SAFEEconometricsGlobals.globalModelComparisonVector(9) = TimeSeriesResiduals_SD

            sTimeSeriesMovingAverage_Predicted = MatrixA

        End Function

    End Class

End Class
