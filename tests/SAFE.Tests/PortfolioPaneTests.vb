' Portfolio selection from the finance tab, behind the licence check: the three forms' Run buttons, their reports and the
' efficient-frontier chart.
<Collection("host")>
Public Class PortfolioPaneTests
    Inherits PaneDriver

    Public Sub New(f As HostFixture)
        MyBase.New(f)
    End Sub

    ' Three assets with means 8%, 12%, 6% and uncorrelated variances 0.04, 0.09, 0.01 (names, means, covariance at B2:D6).
    Private Sub Assets()
        F.Fill("B2", {New Object() {"A", "B", "C"}, New Object() {0.08, 0.12, 0.06},
                      New Object() {0.04, 0, 0}, New Object() {0, 0.09, 0}, New Object() {0, 0, 0.01}})
    End Sub

    ' With a diagonal covariance the minimum-variance weights are proportional to 1/variance: (25, 100/9, 100)/(1225/9), and the
    ' tangency weights (rf 3%) to (mean - rf)/variance: (1.25, 1, 3)/5.25. The chart plots the frontier's means from the first
    ' (minimum-variance) portfolio on, the special portfolios and the assets.
    <Fact>
    Public Sub MarkowitzReportAndFrontier()
        Dim ws = OnNewSheet("PfMv", Sub(a)
                                        Assets()
                                        Run(New SAFE.FormMarkowitzFrontier(), "Run", "TextBoxAssetNames", "B2:D2", "TextBoxMeans", "B3:D3", "TextBoxCovariance", "B4:D6", "TextBoxRiskFree", "0.03")
                                    End Sub)
        Dim mv = {225 / 1225.0, 100 / 1225.0, 900 / 1225.0}, tg = {1.25 / 5.25, 1 / 5.25, 3 / 5.25}
        For k = 0 To 2
            Assert.Equal(mv(k), CDbl(ws.Cells(44, 4 + k).Value2), 6)
            Assert.Equal(tg(k), CDbl(ws.Cells(45, 4 + k).Value2), 6)
        Next
        Dim s = ChartSeries(ws), mvMean = 0.08 * mv(0) + 0.12 * mv(1) + 0.06 * mv(2)
        Assert.Equal({0.08, 0.12, 0.06}, s("Assets"))
        Assert.Equal(mvMean, s("Efficient Frontier")(0), 6)
        Assert.Equal(mvMean, s("Special Portfolios")(1), 6)
        Assert.Equal(0.03, s("Risk Free")(0))
    End Sub

    ' A riskless asset (1% every period) and a risky one of the same mean: the least-CVaR portfolio holds only the riskless one.
    ' At 5% and scale 2 the asset CVaRs (under the names and means) are the tail means 2 x 0.01 and 2 x (0.01 - 0.02); half of
    ' each has its worst return, 0.
    <Fact>
    Public Sub MeanCVaRReportAndFrontier()
        Dim ws = OnNewSheet("PfCvar", Sub(a)
                                          F.Fill("B2", {New Object() {"Safe", "Risky"}})
                                          F.Fill("B3", Enumerable.Range(0, 20).Select(Function(k) New Object() {0.01, 0.01 + 0.02 * Math.Sin(Math.PI * k / 10)}).ToArray())
                                          Run(New SAFE.FormCVaRFrontier(), "Run", "TextBoxAssetNames", "B2:C2", "TextBoxReturns", "B3:C22", "TextBoxScale", "2")
                                      End Sub)
        Assert.Equal({"Safe", "Risky"}, {"D33", "E33"}.Select(Function(c) CStr(ws.Range(c).Value2)))
        Assert.Equal({1.0, 0.0}, {"D43", "E43"}.Select(Function(c) Math.Round(CDbl(ws.Range(c).Value2), 6)))
        Assert.Equal({0.02, -0.02, 0.0}, {"D35", "E35", "F45"}.Select(Function(c) Math.Round(CDbl(ws.Range(c).Value2), 9)))
        Dim s = ChartSeries(ws)
        Assert.Equal(0.02, s("Assets")(0), 12)
        Assert.Equal(0.02, s("Efficient Frontier")(0), 6)
    End Sub

    ' No views, tau 0.05, risk aversion 2.5: the posterior means are the equilibrium returns 2.5 x covariance x market weights
    ' = (0.03, 0.1125, 0.005) and the posterior covariance is (1 + tau) x covariance.
    <Fact>
    Public Sub BlackLittermanReportAndFrontier()
        Dim ws = OnNewSheet("PfBl", Sub(a)
                                        Assets()
                                        F.Fill("B8", {New Object() {0.3, 0.5, 0.2}})
                                        Run(New SAFE.FormBlackLittermanFrontier(), "Run", "TextBoxAssetNames", "B2:D2", "TextBoxCovariance", "B4:D6", "TextBoxMarketWeights", "B8:D8",
                                            "TextBoxTau", "0.05", "TextBoxRiskAversion", "2.5", "TextBoxYearFraction", "1")
                                    End Sub)
        Dim means = {"D43", "E43", "F43"}.Select(Function(c) CDbl(ws.Range(c).Value2)).ToArray()
        Assert.Equal({0.03, 0.1125, 0.005}, means.Select(Function(x) Math.Round(x, 12)))
        Assert.Equal({0.042, 0.0, 0.0945}, {"D45", "E45", "E46"}.Select(Function(c) Math.Round(CDbl(ws.Range(c).Value2), 12)))
        Assert.Equal(means, ChartSeries(ws)("Assets"))
    End Sub
End Class
