' Finance tab jobs, behind the licence check: the forms the tab opens (their Run buttons) and the module's routines it calls.

<Collection("host")>
Public Class FinancePaneTests
    Inherits PaneDriver

    Public Sub New(f As HostFixture)
        MyBase.New(f)
    End Sub

    ' 1000 over 12 monthly payments at 5% a year, i = 1.05^(1/12) - 1. Amortization (French): payment 1000 i / (1 - (1+i)^-12),
    ' balance 1000 down to 0. Accumulation (French): payment 1000 i / ((1+i)^12 - 1), balance up to 1000.
    <Theory>
    <InlineData("Amortization", "Principal")>
    <InlineData("Accumulation", "Payment")>
    Public Sub ScheduleAndChart(kind As String, paid As String)
        Dim ws = OnNewSheet("Fin" & kind, Sub(a) Run(New SAFE.FormAmortizationScheme(), "Run", "ComboBoxKind", kind, "ComboBoxScheme", "French (equal payments)"))
        Dim s = ChartSeries(ws), i = 1.05 ^ (1 / 12) - 1, b = s("Balance")
        If kind = "Amortization" Then
            Assert.Equal({1000.0, 0.0}, {b.First(), Math.Round(b.Last(), 9)})
            Assert.All(Enumerable.Range(1, 12), Sub(k) Assert.Equal(1000 * i / (1 - (1 + i) ^ -12), s("Interest")(k) + s(paid)(k), 9))
        Else
            Assert.Equal(1000.0, b.Last(), 9)
            Assert.All(s(paid), Sub(p) Assert.Equal(1000 * i / ((1 + i) ^ 12 - 1), p, 9))
        End If
    End Sub

    ' Forward rates 3%, 4%, 5% a year (discrete) give spot rates (1.03)^(1/1)-1, (1.03*1.04)^(1/2)-1, (1.03*1.04*1.05)^(1/3)-1.
    ' A rates "range" that is not one writes nothing and says why.
    <Theory>
    <InlineData("'FinRates'!B5:B7", 3)>
    <InlineData("no range", 0)>
    Public Sub RateConversion(rates As String, written As Integer)
        Dim said As List(Of String) = Nothing
        Dim ws = OnNewSheet(If(written = 0, "FinNoRates", "FinRates"), Sub(a)
                                                                         F.Fill("B5", {New Object() {0.03, 1}, New Object() {0.04, 2}, New Object() {0.05, 3}})
                                                                         said = Messages(Sub() Run(New SAFE.FormConversion(), "Run", "TextBoxParameters", rates, "TextBoxTenor", "C5:C7", "TextBoxDestination", a))
                                                                     End Sub)
        Dim spot = {0.03, Math.Sqrt(1.03 * 1.04) - 1, (1.03 * 1.04 * 1.05) ^ (1 / 3) - 1}
        Assert.Equal(If(written = 0, 1, 0), said.Count)
        Assert.Equal(written, Enumerable.Range(2, 3).Count(Function(r) ws.Range("B" & r).Value2 IsNot Nothing))
        For k = 0 To written - 1
            Assert.Equal(spot(k), CDbl(ws.Range("B" & (k + 2)).Value2), 12)
        Next
    End Sub

    ' Short rates that follow r' = b + (r - b) e^(-a dt) exactly (a = 0.5, b = 0.06, dt = 1/12) fit a = 0.5, b = 0.06, sigma = 0;
    ' the report's bond of 0.5 years at r = 0.05 is then exp(b (B - T) - B r), B = (1 - e^(-aT))/a.
    <Fact>
    Public Sub VasicekReport()
        Dim rates = Enumerable.Range(0, 24).Select(Function(k) New Object() {0.06 - 0.04 * Math.Exp(-0.5 * k / 12)}).ToArray()
        Dim ws = OnNewSheet("FinShort", Sub(a)
                                            F.Fill("B2", rates)
                                            Run(New SAFE.FormInterestRates(), "Run", "ComboBoxModel", "Vasicek", "TextBoxP1", "'FinShort'!B2:B25")
                                        End Sub)
        Assert.Equal({0.5, 0.06}, {Math.Round(CDbl(ws.Range("D17").Value2), 9), Math.Round(CDbl(ws.Range("E17").Value2), 9)})
        Dim B = (1 - Math.Exp(-0.25)) / 0.5
        Assert.Equal(Math.Exp(0.06 * (B - 0.5) - B * 0.05), CDbl(ws.Range("D21").Value2), 9)
    End Sub

    ' Excess returns made exactly as beta x market excess (rf = 0.001): CAPM betas 0.5 and 2 (a line through the origin); the expected
    ' return of the first is rf + 0.5 (0.1 - rf). Fewer names than return columns gives #VALUE!, and the build stops with a message.
    <Theory>
    <InlineData("B2:C2", "0.5")>
    <InlineData("B2:B2", "#VALUE!")>
    Public Sub CapmReport(names As String, beta As String)
        Dim ws = OnNewSheet("FinCapm" & beta.Length, Sub(a)
                                                          F.Fill("B2", {New Object() {"Low", "High", "Market"}})
                                                          F.Fill("B3", Enumerable.Range(0, 12).Select(Function(k) Math.Sin(k) / 20).Select(Function(m) New Object() {0.001 + 0.5 * (m - 0.001), 0.001 + 2 * (m - 0.001), m}).ToArray())
                                                          Messages(Sub() Run(New SAFE.FormCAPM(), "Run", "TextBoxAssetNames", names, "TextBoxAssetReturns", "B3:C14", "TextBoxMarketReturns", "D3:D14", "TextBoxRiskFreeRate", "0.001"))
                                                      End Sub)
        Assert.Equal(beta, Host.Show(ws.Range("D17").Value2))
        If beta = "#VALUE!" Then Return
        Assert.Equal({"Low", "High"}, {ws.Range("C17").Value2, ws.Range("C18").Value2})
        Assert.Equal(2.0, CDbl(ws.Range("D18").Value2), 12)
        Assert.Equal(0.001 + 0.5 * 0.099, CDbl(ws.Range("D12").Value2), 12)
    End Sub

    ' Returns made exactly as 0.3 I1 - 0.2 I2 and 1.5 I1 + 0.4 I2 from two uncorrelated indices: the APT betas are those weights.
    ' With rf 0.001 and index expected returns (0.01, 0.02), X's expected return is rf + 0.3 (0.01 - rf) - 0.2 (0.02 - rf).
    <Fact>
    Public Sub AptReport()
        Dim ws = OnNewSheet("FinApt", Sub(a)
                                          F.Fill("B2", {New Object() {"X", "Y", "I1", "I2"}})
                                          F.Fill("B3", Enumerable.Range(0, 12).Select(Function(k) New Object() {0.3 * Math.Sin(k) - 0.2 * Math.Cos(k), 1.5 * Math.Sin(k) + 0.4 * Math.Cos(k), Math.Sin(k), Math.Cos(k)}).ToArray())
                                          Run(New SAFE.FormAPT(), "Run", "TextBoxAssetNames", "B2:C2", "TextBoxAssetReturns", "B3:C14", "TextBoxIndexNames", "D2:E2", "TextBoxIndexReturns", "D3:E14", "TextBoxPercentualExplained", "1", "TextBoxRiskFreeRate", "0.001")
                                      End Sub)
        Assert.Equal({0.3, -0.2, 1.5, 0.4}, {"D19", "E19", "D20", "E20"}.Select(Function(c) Math.Round(CDbl(ws.Range(c).Value2), 9)))
        ws.Range("D12").Value2 = 0.01
        ws.Range("E12").Value2 = 0.02
        Assert.Equal(0.001 + 0.3 * 0.009 - 0.2 * 0.019, CDbl(ws.Range("D14").Value2), 9)
    End Sub

    ' Black-Scholes call, S = K = 100, T = 1, r = 5%, sigma = 20%: 10.4505835722 (textbook value); Merton (1973) with a 3% dividend
    ' yield: 8.6525285539; Black (1977) on a futures price of 100: 7.5770821464. A 3-year 5% coupon bond of 100 with forward yields
    ' 4%, 4.5%, 5% in its vector range: 5/1.04 + 5/(1.04*1.045) + 105/(1.04*1.045*1.05). An unknown instrument writes nothing.
    <Theory>
    <InlineData("Stock options: Black and Scholes (1973)", 10.4505835722, "c,100,100,1,0.05,0.2")>
    <InlineData("Options on stock indices: Merton (1973)", 8.6525285539, "c,100,100,1,0.05,0.03,0.2")>
    <InlineData("Options on futures/forwards: Black (1977)", 7.5770821464, "c,100,100,1,0.05,0.2")>
    <InlineData("Standard coupon bond", 101.4216047111, "100,3,0.05,1,0.04 0.045 0.05")>
    <InlineData("No such instrument", Nothing, "")>
    Public Sub InstrumentPricing(name As String, value As Object, inputs As String)
        Dim rows = inputs.Split(","c).Select(Function(r) r.Split(" "c).Select(Function(x) If(x = "c", CObj(x), Val(x))).ToArray()).ToArray()
        Dim ws = OnNewSheet("FinInstr" & value, Sub(a)
                                                    AddIn.cInsertInstrument(name, a)
                                                    If value IsNot Nothing Then F.Fill("C2", rows)
                                                End Sub)
        If value Is Nothing Then Assert.Null(ws.Range("B2").Value2) Else Assert.Equal(CDbl(value), CDbl(ws.Range("C" & (2 + rows.Length)).Value2), 9)
    End Sub

    ' The futures margin account over 20 days: whatever path the price takes, the cumulative gain is (last - first) x contract size.
    <Fact>
    Public Sub FuturesBalanceSheet()
        Dim ws = OnNewSheet("FinFut", Sub(a) AddIn.cInsertInstrument("Simulated future contract balance sheet", a))
        Dim p0 = CDbl(ws.Range("C13").Value2), p20 = CDbl(ws.Range("C33").Value2)
        Assert.Equal(100.0, p0)
        Assert.Equal((p20 - p0) * 100, CDbl(ws.Range("E33").Value2), 6)
    End Sub

    ' Business days from Fri 20 Dec 2024 to Fri 27 Dec 2024: the TARGET calendar (seeded) closes 25 and 26 Dec, no calendar closes none.
    ' An unknown calendar gives #VALUE!.
    <Fact>
    Public Sub CalendarFunctions()
        Dim ws = OnNewSheet("FinCal", Sub(a)
                                          AddIn.cSetTargetCalendar("None")
                                          AddIn.cInsertCalendarFunction("BusinessDaysBetween", a)
                                          AddIn.cInsertCalendarFunction("CalendarWeekdayHolidays", "'FinCal'!B10")
                                      End Sub)
        ws.Range("C2").Value2 = 45646
        ws.Range("C3").Value2 = 45653
        Dim open = CDbl(ws.Range("C4").Value2)
        AddIn.cSetTargetCalendar("TARGET")
        Assert.Equal({5.0, 3.0}, {open, CDbl(ws.Range("C4").Value2)})
        ws.Range("C10").Value2 = "Nowhere"
        Assert.Equal("#VALUE!", Host.Show(ws.Range("C13").Value2))
    End Sub
End Class
