' Portfolio selection, utility functions, CAPM and APT (area DA1:DZ40), each against a hand computation.
<Collection("host")>
Public Class PortfolioTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        ' Means (0.1, 0.2), identity covariance; four return samples of a riskless asset (0.01) and a risky one (0.2, -0.1).
        f.Fill("DA1", {New Object() {0.1, 0.2, 0.01, 0.2}, New Object() {1, 0, 0.01, -0.1}, New Object() {0, 1, 0.01, 0.2}, New Object() {Nothing, Nothing, 0.01, -0.1}})
    End Sub

    ' Identity covariance: A = 1'S^-1 1 = 2, B = 0.3, C = 0.05, AC - B^2 = 0.01; target 0.3 gives w = (-1, 2) with short sales.
    ' Long only: min w1^2 + w2^2 with 0.1 w1 + 0.2 w2 >= 0.18 gives (0.2, 0.8). Tangency at rf 0.05: w ~ S^-1 (mu - rf) = (0.05, 0.15).
    ' Mean-CVaR at 5% over 4 samples: the CVaR is the worst loss 0.11 w2 - 0.01, the mean 0.01 + 0.04 w2 >= 0.03 needs w2 >= 0.5.
    ' Target CVaR 0.004: the search's first step, from the least-CVaR mean 0.01 to 0.011 (w2 = 0.025), has CVaR 0.00725, within 0.005 of it.
    ' The same returns less 0.02 (least-CVaR mean -0.01) and target -0.016 step up to -0.009, the same w2; less 0.01 (mean 0) and
    ' target -0.006 step up by a tenth of 0.005 (w2 = 0.0125, CVaR -0.001375). Tangency at rf 0.035, above the equal-weight mean
    ' 0.03: (0.05 - 0.04 w1 - rf) / (0.1 - 0.11 w1 + rf) is largest at w1 = 0.
    <Theory>
    <InlineData("sPortfolio_Markowitz(0.3,DA1:DB1,DA2:DB3,FALSE)", -1, 2)>
    <InlineData("sPortfolio_Markowitz(0.18,DA1:DB1,DA2:DB3,TRUE)", 0.2, 0.8)>
    <InlineData("sPortfolio_MarkowitzTangency(0.05,DA1:DB1,DA2:DB3,FALSE)", 0.25, 0.75)>
    <InlineData("sPortfolio_MeanCVaR(0.03,0.05,DC1:DD4,TRUE)", 0.5, 0.5)>
    <InlineData("sPortfolio_MeanCVaR2(0.004,0.05,DC1:DD4,TRUE)", 0.975, 0.025)>
    <InlineData("sPortfolio_MeanCVaR2(-0.016,0.05,{-0.01,0.18;-0.01,-0.12;-0.01,0.18;-0.01,-0.12},TRUE)", 0.975, 0.025)>
    <InlineData("sPortfolio_MeanCVaR2(-0.006,0.05,{0,0.19;0,-0.11;0,0.19;0,-0.11},TRUE)", 0.9875, 0.0125)>
    <InlineData("sPortfolio_MeanCVaRTangency(0.035,0.05,DC1:DD4,TRUE)", 0, 1)>
    Public Sub Weights(formula As String, w1 As Double, w2 As Double)
        Dim w = F.CalcArray("DA10:DB10", "=" & formula)
        Assert.Equal(w1, CDbl(w(1, 1)), 0.000001)
        Assert.Equal(w2, CDbl(w(1, 2)), 0.000001)
    End Sub

    ' Efficient frontier of three points from the minimum-variance mean 0.15 (w = (0.5, 0.5)) to the last mean 0.2: targets
    ' 0.175 and 0.2 give w = 10 t (0.1, 0.2) + (1 - 20 t) = (0.25, 0.75) and (0, 1). Mean-CVaR frontier of three points from the
    ' least-CVaR mean 0.01 (riskless) to 0.05: the mean 0.01 + 0.04 w2 gives w2 = 0, 0.5, 1.
    <Fact>
    Public Sub EfficientFrontier()
        Dim e = F.CalcArray("DA13:DB15", "=sPortfolio_EfficientFrontierMarkowitz(DA1:DB1,DA2:DB3,FALSE,3,0.2)")
        Assert.Equal({0.5, 0.5, 0.25, 0.75, 0.0, 1.0}, {e(1, 1), e(1, 2), e(2, 1), e(2, 2), e(3, 1), e(3, 2)}.Select(Function(x) Math.Round(CDbl(x), 9)))
        Dim c = F.CalcArray("DA16:DB18", "=sPortfolio_EfficientFrontierMeanCVaR(0.05,DC1:DD4,TRUE,3,0.05)")
        Assert.Equal({0.0, 0.5, 1.0}, {c(1, 2), c(2, 2), c(3, 2)}.Select(Function(x) Math.Round(CDbl(x), 9)))
    End Sub

    ' S = diag(0.04, 0.09), w = (0.5, 0.5), tau = 1/10, delta = 2: Pi = delta S w = (0.04, 0.09). Absolute view r1 = 0.1 with
    ' Omega = tau S11: r1 = (0.04 + 0.1)/2 = 0.07, r2 unchanged. Relative view r1 - r2 = 0.05: Pi + tau S P' (0.05 - P Pi) / 0.026
    ' = (0.04 + 0.004 * 3.846, 0.09 - 0.009 * 3.846) = (0.0553846, 0.0553846).
    <Fact>
    Public Sub BlackLitterman()
        F.Fill("DE1", {New Object() {0.04, 0, 1, 0.1}, New Object() {0, 0.09, 1, 2, 0.05}, New Object() {0.5, 0.5}})
        Dim a = F.CalcArray("DA11:DB11", "=sPortfolio_MeanBlackAndLitterman(DE1:DF2,10,DE3:DF3,DG1:DH1,,,2)")
        Dim r = F.CalcArray("DA12:DB12", "=sPortfolio_MeanBlackAndLitterman(DE1:DF2,10,DE3:DF3,,DG2:DI2,,2)")
        Assert.Equal({0.07, 0.09, 0.0553846, 0.0553846}, {a(1, 1), a(1, 2), r(1, 1), r(1, 2)}.Select(Function(x) Math.Round(CDbl(x), 7)))
    End Sub

    ' -exp(-2.2) + exp(-2); 2^-2 / -2; ln(1 + 0.5); 0.5 - 2/2 * 0.5^2; -3 * 0.5^0.5; above the target 2 * 0.5^0.5.
    <Theory>
    <InlineData("sPortfolio_UtilityFunction_Exponential(0.1,""return"",2)", 0.0245321249)>
    <InlineData("sPortfolio_UtilityFunction_Power(2,""wealth"",3)", -0.125)>
    <InlineData("sPortfolio_UtilityFunction_GeneralizedLog(1,""wealth"",0.5)", 0.4054651081)>
    <InlineData("sPortfolio_UtilityFunction_QuadraticKinkedDownside(0.5,""wealth"",1,2)", 0.25)>
    <InlineData("sPortfolio_UtilityFunction_ProspectTheory(0.5,""wealth"",1,2,3,0.5,0.5)", -2.1213203436)>
    <InlineData("sPortfolio_UtilityFunction_ProspectTheory(1.5,""wealth"",1,2,3,0.5,0.5)", 1.4142135624)>
    Public Sub Utility(formula As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc("=" & formula)), 0.000000001)
    End Sub

    ' Asset A returns 1.5 x the market; B against the market through the origin: sum(xy)/sum(x^2) = 0.00145/0.0031.
    ' APT: X = 0.01 + 0.5 I1 + 0.3 I2 exactly, so with both components kept the betas are 0.5 and 0.3.
    <Fact>
    Public Sub CapmAndApt()
        F.Fill("DK1", {New Object() {0.01, 0.015, 0.006, 0.02, 0.01, 0.023}, New Object() {0.03, 0.045, 0.014, -0.01, 0.03, 0.014},
               New Object() {0.02, 0.03, 0.011, 0.04, 0, 0.03}, New Object() {0.04, 0.06, 0.019, 0.01, -0.02, 0.009},
               New Object() {-0.01, -0.015, 0.001, 0.03, 0.05, 0.04}, New Object() {"A", "B", "I1", "I2", "X"}})
        Dim c = F.CalcArray("DK10:DL12", "=sCAPM_FIT(0,DK1:DK5,DL1:DM5,DK6:DL6)")
        Assert.Equal({"A", "B"}, {CStr(c(2, 1)), CStr(c(3, 1))})
        Assert.Equal(1.5, CDbl(c(2, 2)), 0.000000001)
        Assert.Equal(0.00145 / 0.0031, CDbl(c(3, 2)), 0.000000001)
        Dim p = F.CalcArray("DK13:DM14", "=sAPT_FIT(DN1:DO5,DM6:DN6,DP1:DP5,DO6,0.9999)")
        Assert.Equal("Betas (PC = 2, Expl. = 100%)", CStr(p(1, 1)))
        Assert.Equal(0.5, CDbl(p(2, 2)), 0.000000001)
        Assert.Equal(0.3, CDbl(p(2, 3)), 0.000000001)
        ' 0.02 + 1.2 (0.08 - 0.02); 0.02 + 0.5 (0.08 - 0.02) + 0.3 (0.05 - 0.02).
        Assert.Equal(0.092, CDbl(F.Calc("=sCAPM_ExpectedReturn(0.02,0.08,1.2)")), 0.000000001)
        Assert.Equal(0.059, CDbl(F.Calc("=sAPT_ExpectedReturn(0.02,{0.5,0.3},{0.08,0.05})")), 0.000000001)
    End Sub

    ' Market and asset returns of different lengths, index names not matching the index columns, a covariance that is not square.
    <Theory>
    <InlineData("sCAPM_FIT(0,DA1:DA3,DA1:DB4,DA1:DB1)")>
    <InlineData("sAPT_FIT(DA2:DB3,DA1,DA2:DB3,DA1,0.9)")>
    <InlineData("sPortfolio_Markowitz(0.15,DA1:DB1,DA2:DB2,FALSE)")>
    Public Sub BadInputsAreValueErrors(formula As String)
        Assert.Equal("#VALUE!", F.Calc("=" & formula).ToString())
    End Sub
End Class
