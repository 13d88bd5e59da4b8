' Interest-rate models, yield curves and rate conversions, typed into cells (area CA1:CZ40).
<Collection("host")>
Public Class InterestRateTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    ' Vasicek: B = (1-e^-kT)/k, P = exp((B-T)(theta - s^2/2k^2) - s^2 B^2/4k - B r); CIR: Cox-Ingersoll-Ross closed form;
    ' Nelson-Siegel and Svensson yields from their formulas (mpmath); one Euler step with a zero shock (uniform 0.5):
    ' 0.04 + 1 * 0.3 * (0.05 - 0.04) = 0.043.
    <Theory>
    <InlineData("sInterestRatesVasicek_PriceZeroCouponBond(0.3,0.05,0.02,0.04,5)", 0.801730226836)>
    <InlineData("sInterestRatesVasicek_SpotYield(0.3,0.05,0.02,0.04,5)", 0.044196620644)>
    <InlineData("sInterestRatesCIR_PriceZeroCouponBond(0.3,0.05,0.1,0.04,5)", 0.801874862604)>
    <InlineData("sInterestRatesNelsonSiegel_SpotYield(2,0.05,-0.02,0.01,1.5)", 0.041841007155)>
    <InlineData("sInterestRatesSvensson_SpotYield(2,0.05,-0.02,0.01,0.02,1.5,4)", 0.045449167572)>
    <InlineData("sInterestRatesSvensson_PriceZeroCouponBond(2,0.05,-0.02,0.01,0.02,1.5,4)", 0.913110537432)>
    <InlineData("sInterestRatesVasicek_RAND(0.3,0.05,0.02,0.04,1,0.5)", 0.043)>
    <InlineData("sInterestRatesCIR_RAND(0.3,0.05,0.1,0.04,1,0.5)", 0.043)>
    Public Sub ModelValues(formula As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc("=" & formula)), 10)
    End Sub

    ' Rates 1%, 2%, 3% at tenors 1, 2, 4 (or 1, 2, 3 when no tenors are given). Continuous: spot = cumulative forward / T,
    ' forward = (s_i T_i - s_i-1 T_i-1) / (T_i - T_i-1), DF = e^-sT; discrete: ((1+s_i)^T_i / (1+s_i-1)^T_i-1)^(1/dT) - 1.
    <Theory>
    <InlineData("ForwardToSpot(CA1:CC1,CA2:CC2)", 0.01, 0.015, 0.0225)>
    <InlineData("SpotToForward(CA1:CC1,CA2:CC2)", 0.01, 0.03, 0.04)>
    <InlineData("SpotToForward(CA1:CC1,CA2:CC2,FALSE)", 0.01, 0.030099009901, 0.040098039216)>
    <InlineData("ForwardToSpot(CA1:CC1,CA2:CC2,1)", 0.01, 0.015, 0.0225)>
    <InlineData("SpotToForward(CA1:CC1,CA2:CC2,1)", 0.01, 0.03, 0.04)>
    <InlineData("SpotToForward(CA1:CC1)", 0.01, 0.03, 0.05)>
    <InlineData("SpotToDiscountFactor(CA1:CC1)", 0.990049833749, 0.960789439152, 0.913931185271)>
    <InlineData("ForwardToAccumulationFactor(CA1:CC1,CA2:CC2)", 1.010050167084, 1.030454533954, 1.094174283705)>
    <InlineData("DiscountFactorToForward(CA3:CC3,CA2:CC2,FALSE)", 0.01, 0.02, 0.03)>
    <InlineData("ContinuousToSimpleCompoundedReturns(CA1:CC1)", 0.010050167084, 0.02020134003, 0.030454533954)>
    Public Sub Conversions(formula As String, v1 As Double, v2 As Double, v3 As Double)
        F.Fill("CA1", {New Object() {0.01, 0.02, 0.03}, New Object() {1, 2, 4}, New Object() {1 / 1.01, 1 / 1.01 / 1.02, 1 / 1.01 / 1.02 / 1.03 ^ 2}})
        Dim r = F.CalcArray("CA4:CC4", "=sInterestRatesConvert_" & formula)
        AssertRow({v1, v2, v3}, r, 10)
    End Sub

    ' Flat forwards 1%, 2%, 3% on (0,1], (1,2], (2,3]: spot(3) = (1+2+3)%/3 = 2%; a 5% bond of 3 years and a 1-year zero:
    ' 5e^-0.01 + 5e^-0.03 + 105e^-0.06 = 108.6877528628, 100e^-0.01 = 99.0049833749.
    <Fact>
    Public Sub FlatForwardCurve()
        F.Fill("CA6", {New Object() {0.01, 0.02, 0.03, 1, 2, 3}, New Object() {5, 5, 105, 1, 2, 3}, New Object() {100, 0, 0, 1, 0, 0}})
        Assert.Equal(0.02, CDbl(F.Calc("=sInterestRatesFlatForward_SpotYield(3,CA6:CC6,CD6:CF6)")), 12)
        Dim r = F.CalcArray("CA9:CB9", "=sInterestRatesFlatForward_PRICES(CA7:CC8,CD7:CF8,CA6:CC6,CD6:CF6)")
        AssertRow({108.6877528628, 99.0049833749}, r, 9)
    End Sub

    ' Natural cubic spline through (1,2%), (2,2.5%), (3,2.7%), (5,3%), (7,3.1%): solving the tridiagonal system for the
    ' second derivatives by hand gives S(4) = 0.028580357142857; at a knot the curve gives the knot's yield; past the last knot
    ' the curve stays at the last knot's yield. Quarterly knots: each interval keeps its own polynomial, so a knot gives its yield.
    <Fact>
    Public Sub CubicSplineCurve()
        F.Fill("CA11", {New Object() {0.02, 0.025, 0.027, 0.03, 0.031}, New Object() {1, 2, 3, 5, 7}})
        F.CalcArray("CA13:CF17", "=sInterestRatesCubicSpline_FIT(CA11:CE11,CA12:CE12)")
        Assert.Equal(0.028580357142857, CDbl(F.Calc("=sInterestRatesCubicSpline_SpotYield(4,CA13:CF17)")), 12)
        Assert.Equal(0.027, CDbl(F.Calc("=sInterestRatesCubicSpline_SpotYield(3,CA13:CF17)")), 12)
        Assert.Equal(0.031, CDbl(F.Calc("=sInterestRatesCubicSpline_SpotYield(8,CA13:CF17)")), 12)
        F.Fill("CG11", {New Object() {0.02, 0.025, 0.027, 0.03}, New Object() {0.25, 0.5, 0.75, 1}})
        F.CalcArray("CG13:CL16", "=sInterestRatesCubicSpline_FIT(CG11:CJ11,CG12:CJ12)")
        Assert.Equal(0.025, CDbl(F.Calc("=sInterestRatesCubicSpline_SpotYield(0.5,CG13:CL16)")), 12)
    End Sub

    ' Vasicek fit: least squares of r(t+1) on r(t) gives slope b = 0.485507246377, intercept a = 0.022956521739 and residual
    ' standard error s = 0.001812197001; speed = -ln(b)/dt, level = a/(1-b), sigma = s / sqrt((b^2-1) dt / (2 ln b)).
    <Fact>
    Public Sub VasicekFit()
        F.Fill("CA19", {New Object() {0.05, 0.047, 0.049, 0.046, 0.044, 0.045, 0.043, 0.044}})
        Dim r = F.CalcArray("CA20:CC20", "=sInterestRatesVasicek_FIT(CA19:CH19,0.25)")
        AssertRow({2.890244263065, 0.04461971831, 0.00498380063}, r, 10)
    End Sub

    ' CIR fit: least squares (with a constant) of (r(t+1)-r(t))/sqrt(r(t)) on dt/sqrt(r(t)) and dt*sqrt(r(t)) (mpmath): speed =
    ' -x2, level = -x1/x2, sigma = residual standard error / sqrt(dt).
    <Fact>
    Public Sub CoxIngersollRossFit()
        F.Fill("CA37", {New Object() {0.05, 0.047, 0.049, 0.046, 0.044, 0.045, 0.043, 0.044}})
        Dim r = F.CalcArray("CA38:CC38", "=sInterestRatesCIR_FIT(CA37:CH37,0.25)")
        AssertRow({19.3367985147, -0.03679057347834, 0.0187490909158}, r, 9)
    End Sub

    ' Zero-coupon prices made from Nelson-Siegel (4%, 2%, 1%, tau 0.2) give those parameters back. Prices made from Svensson
    ' (5%, 5%, 4%, 5%, taus 0.05 and 0.5), near its starting guess, are fitted: the fit gives back the 2-year yield.
    <Fact>
    Public Sub NelsonSiegelFit()
        Dim ts = {0.25, 0.5, 1, 2, 3, 5, 10}
        Dim ns = Function(t As Double) 0.04 + 0.02 * (1 - Math.Exp(-t / 0.2)) / (t / 0.2) + 0.01 * ((1 - Math.Exp(-t / 0.2)) / (t / 0.2) - Math.Exp(-t / 0.2))
        F.Fill("CA22", ts.Select(Function(t) New Object() {100 * Math.Exp(-ns(t) * t), 100, t}).ToArray())
        Dim r = F.CalcArray("CD22:CG22", "=sInterestRatesNelsonSiegel_FIT(CA22:CA28,CB22:CB28,CC22:CC28)")
        AssertRow({0.04, 0.02, 0.01, 0.2}, r, 6)
        F.Fill("CH22", {98.102493673606, 96.453909293518, 93.300020942984, 88.054825792348, 83.605053566106, 75.617116853867, 58.889934638833}.Select(Function(p) New Object() {p}).ToArray())
        F.CalcArray("CI22:CN22", "=sInterestRatesSvensson_FIT(CH22:CH28,CB22:CB28,CC22:CC28)")
        Assert.Equal(0.0636052725695, CDbl(F.Calc("=sInterestRatesSvensson_SpotYield(2,CI22,CJ22,CK22,CL22,CM22,CN22)")), 7)
    End Sub

    ' HJM step with zero shocks: f_i + mu_i dt + slope dt in percent: 2 + 0.01*0.1 + (3-2)/1*0.1 = 2.101% and so on; the last
    ' tenor takes the slope of the one before. A 1-year zero-coupon bond in steps of 0.1 discounts the first short rates of the
    ' curves of steps 0 to 9 (mpmath): exp(-0.1 (f0 + ... + f9)) = 0.975742070035292.
    <Fact>
    Public Sub HeathJarrowMortonStep()
        F.Fill("CA30", {New Object() {0.01, 0.02, 0.03}, New Object() {0.1, 0.1, 0.1}, New Object() {0.2, 0.2, 0.2}, New Object() {0.3, 0.3, 0.3},
                        New Object() {1, 2, 3}, New Object() {0.02, 0.03, 0.04}})
        Dim r = F.CalcArray("CA36:CC36", "=sInterestRatesHJM_RAND(CA30:CC33,CA34:CC34,CA35:CC35,0.1,0.5,0.5,0.5)")
        AssertRow({0.02101, 0.03102, 0.04103}, r, 12)
        Assert.Equal(0.975742070035292, CDbl(F.Calc("=sInterestRatesHJM_PriceZeroCouponBond(1,CA30:CC33,CA34:CC34,CA35:CC35,0.1)")), 12)
    End Sub

    ' A time matrix smaller than the cash-flow matrix: #VALUE!.
    <Fact>
    Public Sub TimesShortOfCashFlowsIsValueError()
        F.Fill("CA39", {New Object() {5, 105, 1}})
        Assert.Equal("#VALUE!", F.Calc("=sInterestRatesVasicek_PRICES(CA39:CB39,CC39,0.3,0.05,0.02,0.04)").ToString())
    End Sub

    ' The first row of an array result against the expected values.
    Private Shared Sub AssertRow(expected As Double(), r As Object(,), digits As Integer)
        For j = 0 To expected.Length - 1
            Assert.Equal(expected(j), CDbl(r(1, j + 1)), digits)
        Next
    End Sub
End Class
