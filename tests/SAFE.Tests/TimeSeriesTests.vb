' Time series (forecasts, ARIMA, autocorrelations, transforms, missing values) and the statistical tests and summaries.
<Collection("host")>
Public Class TimeSeriesTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        Dim s = {10, 12, 14, 16, 11, 13, 15, 17, 12, 14, 16, 18}, add = {11, 7, 11, 11}, ar = {18, 14, 12, 11, 10.5, 10.25, 10.125, 10.0625}
        ' BA: a series; BB/BC: an exactly seasonal one (cycle 4), added and multiplied; BD: x(t) - 10 = (x(t-1) - 10)/2; BE: 1..9, 20.
        f.Fill("BA150", Enumerable.Range(0, 12).Select(Function(i) New Object() {s(i), add(i Mod 4), 2 * add(i Mod 4), If(i < 8, ar(i), ""), If(i < 10, If(i = 9, 20, i + 1), "")}).ToArray())
        ' BG180: prices 100, 110, 99, *, 120 under a header.
        f.Fill("BG180", {New Object() {"Date", "P"}, New Object() {1, 100}, New Object() {2, 110}, New Object() {3, 99}, New Object() {4, "*"}, New Object() {5, 120}})
    End Sub

    ' Deviations from the mean 14: -4,-2,0,2,-3,-1,1,3,-2,0,2,4; c0 = 68, lag sums 9 and -18, so r1 = 9/68, r2 = -18/68;
    ' PACF(2) = (r2 - r1^2)/(1 - r1^2); Ljung-Box Q(2) = 12*14*(r1^2/11 + r2^2/10), P = exp(-Q/2) on 2 degrees of freedom.
    <Fact>
    Public Sub Autocorrelations()
        Dim r1 = 9 / 68, r2 = -18 / 68, q = 168 * (r1 * r1 / 11 + r2 * r2 / 10)
        Dim a = F.CalcArray("BG150:BG151", "=sTimeSeriesAutocorrelationFunction(BA150:BA161,2)")
        Assert.Equal(r1, CDbl(a(1, 1)), 10)
        Assert.Equal(r2, CDbl(a(2, 1)), 10)
        Assert.Equal((r2 - r1 * r1) / (1 - r1 * r1), CDbl(F.CalcArray("BH150:BH151", "=sTimeSeriesPartialAutocorrelationFunction(BA150:BA161,2)")(2, 1)), 10)
        Dim c = F.CalcArray("BI150:BM152", "=sTimeSeriesCorrelogram(BA150:BA161,2)")
        Assert.Equal(q, CDbl(c(3, 4)), 8)
        Assert.Equal(Math.Exp(-q / 2), CDbl(c(3, 5)), 8)
    End Sub

    ' First forecast after the 12 values: the last value 18; the mean 168/12; the mean of the last three (14+16+18)/3;
    ' Holt with alpha = beta = 1 follows the last step: 18 + (18 - 16).
    <Theory>
    <InlineData("sTimeSeriesLastValue_Predicted(BA150:BA161,2)", 18)>
    <InlineData("sTimeSeriesHistoricalMean_Predicted(BA150:BA161,2)", 14)>
    <InlineData("sTimeSeriesMovingAverage_Predicted(BA150:BA161,3,2)", 16)>
    <InlineData("sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted(BA150:BA161,1,1,2)", 20)>
    Public Sub SimpleForecasts(formula As String, first As Double)
        Dim r = F.CalcArray("BO150:BO163", "=" & formula)
        Assert.Equal(first, CDbl(r(13, 1)), 10)
    End Sub

    ' A purely seasonal series (level 10, seasonal 1,-3,1,1 or factors 1.1,0.7,1.1,1.1) is forecast exactly whatever the weights.
    <Theory>
    <InlineData("sTimeSeriesHoltWintersAdditive_Predicted(BB150:BB161", 1)>
    <InlineData("sTimeSeriesHoltWintersMultiplicative_Predicted(BC150:BC161", 2)>
    Public Sub HoltWintersSeasonal(fn As String, k As Integer)
        Dim r = F.CalcArray("BP150:BP165", "=" & fn & ",0.3,0.2,0.1,4,4)")
        Assert.Equal({11.0 * k, 7.0 * k, 11.0 * k, 11.0 * k}, Enumerable.Range(13, 4).Select(Function(i) Math.Round(CDbl(r(i, 1)), 8)).ToArray())
    End Sub

    ' The series is exactly AR(1) about 10 with coefficient 0.5: fitted 14 after 18, forecasts 10 + 0.0625/2 and 10 + 0.0625/4.
    <Fact>
    Public Sub Arima()
        Dim m = F.CalcArray("BQ150:BU166", "=sTimeSeriesARIMA_Model(BD150:BD157,1,0,0)")
        Assert.Equal({"C", "AR1"}, {m(7, 1), m(8, 1)})
        Assert.Equal(10, CDbl(m(7, 2)), 4)
        Assert.Equal(0.5, CDbl(m(8, 2)), 4)
        Dim p = F.CalcArray("BV150:BV159", "=sTimeSeriesARIMA_Predicted(BD150:BD157,1,0,0,2)")
        Assert.Equal(14, CDbl(p(2, 1)), 4)
        Assert.Equal(10.03125, CDbl(p(9, 1)), 4)
        Assert.Equal(10.015625, CDbl(p(10, 1)), 4)
    End Sub

    ' The same series typed across a row: sample size 8 and the same fit statistics as from the column.
    <Fact>
    Public Sub ArimaFromRow()
        F.Fill("BA206", {New Object() {18, 14, 12, 11, 10.5, 10.25, 10.125, 10.0625}})
        Dim c = F.CalcArray("BQ150:BU166", "=sTimeSeriesARIMA_Model(BD150:BD157,1,0,0)")
        Dim r = F.CalcArray("BQ206:BU222", "=sTimeSeriesARIMA_Model(BA206:BH206,1,0,0)")
        Assert.Equal(8, CDbl(r(4, 2)))
        Assert.Equal(Enumerable.Range(10, 7).Select(Function(i) Math.Round(CDbl(c(i, 2)), 8)), Enumerable.Range(10, 7).Select(Function(i) Math.Round(CDbl(r(i, 2)), 8)))
    End Sub

    ' Least squares on t = 1..4 for 10,12,14,16: exactly 8 + 2t, so the next value is 18.
    <Fact>
    Public Sub LinearTrend()
        Dim r = F.CalcArray("BW150:BW154", "=sTimeSeriesLinearTimeTendency_Predicted(BA150:BA153,1)")
        Assert.Equal(18, CDbl(r(5, 1)), 8)
        Assert.Equal(2, CDbl(F.CalcArray("BX150:BZ166", "=sTimeSeriesLinearTimeTendency_Model(BA150:BA153,1)")(8, 2)), 8)
    End Sub

    ' Y=C+TIME+Y[LOG]+Y[1st_Difference] on 10,12: columns y, 1, t, ln y, and the difference (missing first).
    <Fact>
    Public Sub Transform()
        Dim r = F.CalcArray("BG170:BK171", "=sTimeSeriesTransform(BA150:BA151,""Y=C+TIME+Y[LOG]+Y[1st_Difference]"")")
        Assert.Equal({12, 1, 2, Math.Round(Math.Log(12), 10), 2}, Enumerable.Range(1, 5).Select(Function(j) Math.Round(CDbl(r(2, j)), 10)).ToArray())
        Assert.Equal("*", r(1, 5))
    End Sub

    ' The gap in the prices takes the last value 99, the given value 0, or its row is dropped.
    <Theory>
    <InlineData("sTimeSeriesMissingValuesRepeatLastValue(BG180:BH185,TRUE)", 5, 99)>
    <InlineData("sTimeSeriesMissingValuesReplaceWithValue(BG180:BH185,TRUE,0)", 5, 0)>
    <InlineData("sTimeSeriesMissingValuesOmit(BG181:BH185)", 4, 120)>
    Public Sub MissingValues(formula As String, row As Integer, value As Double)
        Assert.Equal(value, CDbl(F.CalcArray("BJ180:BK185", "=" & formula)(row, 2)))
    End Sub

    ' 100 -> 110 -> 99: simple returns 0.1, -0.1; continuous ln(1.1), ln(0.9). The header and time stamps are kept.
    <Theory>
    <InlineData("Simple", 0.1, -0.1)>
    <InlineData("Continuous", 0.0953101798043249, -0.105360515657826)>
    Public Sub Returns(kind As String, r1 As Double, r2 As Double)
        Dim r = F.CalcArray("BM180:BN182", "=sTimeSeriesReturnsFromPrices(BG180:BH183,TRUE,TRUE,""" & kind & """)")
        Assert.Equal({"P", "2", "3"}, {CStr(r(1, 2)), CStr(r(2, 1)), CStr(r(3, 1))})
        Assert.Equal(r1, CDbl(r(2, 2)), 12)
        Assert.Equal(r2, CDbl(r(3, 2)), 12)
    End Sub

    ' Time stamps one apart are daily.
    <Fact>
    Public Sub Frequency()
        Assert.Equal("Daily", F.Calc("=sTimeSeriesFrequency(BB150:BB153)"))
    End Sub

    ' 1..9, 20: n = 10, mean 6.5, central moments m2 = 26.25, m3 = 216, m4 = 3477.8625; skewness m3/m2^1.5, excess kurtosis
    ' m4/m2^2 - 3; JB = n/6 (S^2 + K^2/4), P = exp(-JB/2) (2 degrees of freedom).
    <Fact>
    Public Sub JarqueBera()
        Dim s = 216 / Math.Pow(26.25, 1.5), k = 3477.8625 / 26.25 ^ 2 - 3, jb = 10 / 6 * (s * s + k * k / 4)
        Assert.Equal(jb, CDbl(F.Calc("=sJarqueBera(BE150:BE159)")), 10)
        Assert.Equal(Math.Exp(-jb / 2), CDbl(F.Calc("=sJarqueBeraPValue(BE150:BE159)")), 10)
    End Sub

    ' Normal Anderson-Darling with estimated mean and sd: A^2 = -n - sum (2i-1)[ln Phi(z(i)) + ln(1 - Phi(z(n+1-i)))]/n = 0.67029326;
    ' with A* = A^2 (1 + 0.75/n + 2.25/n^2), P = exp(1.2937 - 5.709 A* + 0.0186 A*^2).
    <Fact>
    Public Sub AndersonDarling()
        Dim a = 0.67029326072, s = a * (1 + 0.075 + 0.0225)
        Assert.Equal(a, CDbl(F.Calc("=sAndersonDarling(BE150:BE159)")), 8)
        Assert.Equal(Math.Exp(1.2937 - 5.709 * s + 0.0186 * s * s), CDbl(F.Calc("=sAndersonDarlingPValue(BE150:BE159)")), 4)
    End Sub

    ' ln L = -100, k = 3, n = 100: AIC 206, AICc 206 + 24/96, HQ 200 + 6 ln ln 100.
    <Theory>
    <InlineData("sAkaikeInformationCriterion(-100,3)", 206)>
    <InlineData("sCorrectedAkaikeInformationCriterion(-100,3,100)", 206.25)>
    <InlineData("sHannanQuinnInformationCriterion(-100,3,100)", 209.1630777548)>
    Public Sub InformationCriteria(formula As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc("=" & formula)), 8)
    End Sub

    ' Summary of 1..9, 20: size 10, mean 6.5, population sd sqrt(26.25), first quartile 3.25, maximum 20.
    <Fact>
    Public Sub Summary()
        Dim r = F.CalcArray("BG190:BH204", "=sSummary(BE150:BE159)")
        Assert.Equal({10, 6.5, Math.Round(Math.Sqrt(26.25), 10), 3.25, 20}, {1, 2, 3, 7, 10}.Select(Function(i) Math.Round(CDbl(r(i, 2)), 10)).ToArray())
    End Sub

    ' round(sqrt(9)) = 3 bins of width 19/3 over [1, 20]: counts 7, 2, 1; density 7/(10 * 19/3) at the first bin's centre 1 + 19/6.
    <Fact>
    Public Sub HistogramAndDensity()
        Dim h = F.CalcArray("BJ190:BK192", "=sHistogram(BE150:BE159)")
        Assert.Equal({7.0, 2.0, 1.0}, {CDbl(h(1, 2)), CDbl(h(2, 2)), CDbl(h(3, 2))})
        Dim d = F.CalcArray("BM190:BN192", "=sEmpiricalDensity(BE150:BE159)")
        Assert.Equal(1 + 19 / 6, CDbl(d(1, 1)), 10)
        Assert.Equal(7 / (10 * 19 / 3), CDbl(d(1, 2)), 10)
    End Sub
End Class
