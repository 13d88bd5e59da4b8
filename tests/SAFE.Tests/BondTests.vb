' Bonds, forwards and futures, and the accumulation and amortization schedules (area CA41:CZ80).
<Collection("host")>
Public Class BondTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        f.Fill("CA41", {New Object() {0.05, 0.05, 0.05, 0.05}, New Object() {0.04, 0.045, 0.05, 0.055}})
    End Sub

    ' Semi-annual coupons over 2 years, forwards 5% in CA41:CD41 (v = 1.05^-t) and references 4%, 4.5%, 5%, 5.5% in CA42:CD42:
    ' fixed 6%: 3 (v.5 + v1 + v1.5 + v2) + 100 v2 = 101.9971653; 1.75 years: the first coupon, 0.25 ahead, is half a coupon:
    ' 1.5 v.25 + 3 (v.75 + v1.25 + v1.75) + 100 v1.75; 2% index-linked: 1 (v.5..v2) + 100 v2; floater at reference + 1%:
    ' 2.5 v.5 + 2.75 v1 + 3 v1.5 + 3.25 v2 + 100 v2; inverse floater 10% - reference; consol 3 / (1.05^0.5 - 1).
    <Theory>
    <InlineData("sBonds_CouponBondPrice(100,2,0.06,0.5,CA41:CD41)", 101.9971653)>
    <InlineData("sBonds_CouponBondPrice(100,1.75,0.06,0.5,CA41:CD41)", 101.7670836)>
    <InlineData("sBonds_InflationIndexedNotePrice(100,2,0.02,0.5,CA41:CD41)", 94.46768699)>
    <InlineData("sBonds_FloatingRateNotePrice(100,2,CA42:CD42,0.01,0.5,CA41:CD41)", 101.4978774)>
    <InlineData("sBonds_InverseFloaterPrice(100,2,CA42:CD42,0.1,0.5,CA41:CD41)", 100.6140836)>
    <InlineData("sBonds_Consol(100,0.06,0.5,0.05)", 121.4817046)>
    Public Sub BondPrices(formula As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc("=" & formula)), 0.000001)
    End Sub

    ' Cost of carry: 100e^0.05; 1.2 * 1.05/1.03; e^0.05 (100 - 3 + 2); 100e^(0.05-0.02); long forward 105 - 100e^-0.05 and the short
    ' side its negative; 105e^-0.02 - 100e^-0.05; (103-100)e^-0.05; 105 - 2 - 100e^-0.05; FRA 1e6 * 0.5% * 90/360 * e^-0.02;
    ' Eurodollar 2 contracts * 20 basis points * $25; T-bond (Hull): coupon 6.0667, full price 117, less the coupon in 122 days,
    ' carried 270 days, less the accrued 148/182 of a coupon, over the conversion factor 1.5; over 2 years 1.2 * (1.05/1.03)^2;
    ' a T-bond future 400 days out takes the coupons in 122 and 304 days, each discounted over its own days, less 70 agreed.
    <Theory>
    <InlineData("sFutures_ForwardPrice(100,0.05,1)", 105.1271096)>
    <InlineData("sFutures_CurrencyForwardPrice(1.2,0.05,0.03,1)", 1.223300971)>
    <InlineData("sFutures_CurrencyForwardPrice(1.2,0.05,0.03,2)", 1.247054388)>
    <InlineData("sFutures_ForwardPriceIncomePresentValue(100,0.05,1,2,3)", 104.0758385)>
    <InlineData("sFutures_ForwardPriceIncomeYield(100,0.05,1,0.02)", 103.0454534)>
    <InlineData("sFutures_ForwardValuation(100,105,0.05,1)", 9.87705755)>
    <InlineData("sFutures_ForwardValuation(100,105,0.05,1,FALSE)", -9.87705755)>
    <InlineData("sFutures_ForwardValuationIncomeYield(100,105,0.05,1,0.02)", 7.797918247)>
    <InlineData("sFutures_ForwardValuationAgreedVsCurrent(100,103,0.05,1)", 2.853688274)>
    <InlineData("sFutures_ForwardValuationIncomePresentValue(100,105,0.05,1,2)", 7.87705755)>
    <InlineData("sFutures_ForwardRateAgreementValuation(1000000,0.05,0.055,90,180,0.04)", 1225.248342)>
    <InlineData("sFutures_EurodollarFutureProfit(2,0.05,0.048)", 1000)>
    <InlineData("sFutures_FuturesPriceTBond(270,0.1,1.5,60,122,182,115,0.12,100)", 76.5718937)>
    <InlineData("sFutures_FuturesPriceTBond(400,0.1,1.5,60,122,182,115,0.12,100)", 76.51026585)>
    <InlineData("sFutures_FuturesValuationTBond(70,400,0.1,1.5,60,122,182,115,0.12,100)", 6.51026585)>
    Public Sub ForwardsAndFutures(formula As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc("=" & formula)), 0.000001)
    End Sub

    ' Sinking fund for 1000 at 5% in 3 yearly payments: 1000 * 0.05 / (1.05^3 - 1) = 317.2085646, the balance ending at 1000;
    ' a frequency given as years (0.5) compounds 5% over half years: 1000 r / ((1+r)^3 - 1), r = 1.05^0.5 - 1; the one-letter codes.
    <Theory>
    <InlineData("""French""", """annual""", 317.2085646)>
    <InlineData("""French""", "0.5", 325.2355031)>
    <InlineData("""F""", """A""", 317.2085646)>
    Public Sub AccumulationSchedule(scheme As String, frequency As String, payment As Double)
        Dim r = F.CalcArray("CA45:CE48", "=sAccumulationSchedule(" & scheme & ",1000,0.05,3," & frequency & ",1)")
        Assert.Equal({"Period", "Balance", "Interest", "Payment", "Accumulation"}, Enumerable.Range(1, 5).Select(Function(j) CStr(r(1, j))))
        Assert.Equal(payment, CDbl(r(2, 4)), 6)
        Assert.Equal(1000, CDbl(r(4, 2)), 6)
    End Sub

    ' Annuity 1000 at 5% over 3 years: 1000 * 0.05 / (1 - 1.05^-3) = 367.2085646 each year, first interest 50, balance 0;
    ' a bullet pays 1000 * 1.05^3 = 1157.625 at the end; a coupon bond bought at 950 with 6% coupons on 1000: yield (IRR)
    ' 7.93805%, first interest 950 * 0.0793805 = 75.411, balance back to 0.
    <Theory>
    <InlineData("""French"",1000,0.05,3,""annual"",1,1", 367.2085646, 50)>
    <InlineData("""Bullet"",1000,0.05,3,""annual"",1,1", 0, 50)>
    <InlineData("""CouponBond"",950,0.06,3,""annual"",1,1,1000", 60, 75.41097479)>
    Public Sub AmortizationSchedule(args As String, firstPayment As Double, firstInterest As Double)
        Dim r = F.CalcArray("CA50:CE54", "=sAmortizationSchedule(" & args & ")")
        Assert.Equal(firstPayment, CDbl(r(3, 5)), 6)
        Assert.Equal(firstInterest, CDbl(r(3, 3)), 6)
        Assert.Equal(0, CDbl(r(5, 2)), 6)
        If args.StartsWith("""Bullet") Then Assert.Equal(1157.625, CDbl(r(5, 5)), 6)
    End Sub

    ' Fewer forward yields than coupons, a frequency that is neither a name nor a number: #VALUE!.
    <Theory>
    <InlineData("sBonds_CouponBondPrice(100,2,0.06,0.5,CA41:CB41)")>
    <InlineData("sAccumulationSchedule(""French"",1000,0.05,3,""xyz"",1)")>
    Public Sub BadInputsAreValueErrors(formula As String)
        Assert.Equal("#VALUE!", F.Calc("=" & formula).ToString())
    End Sub
End Class
