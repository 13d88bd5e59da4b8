' Stock quotes through the stand-in quote service (stubs/QuoteServer, daily prices in quotes.csv, quotes in symbols.csv).
<Collection("host")>
Public Class QuoteTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        f.Fill("GA1", {New Object() {"AAPL", "MSFT", "Close", "ZZZZ"}})
    End Sub

    ' 4 and 5 January 2016 (serials 42373, 42374): closes AAPL 105.89, 106.15 and MSFT 54.85, 55.18, joined on the date.
    <Fact>
    Public Sub HistoricalQuotesOfTwoSymbolsJoinedByDate()
        Dim r = F.CalcArray("GA3:GC4", "=sGetYahooHistoricalQuotes(GA1:GB1,42373,42374,""d"",GC1)")
        Assert.Equal({42373.0, 105.89, 54.85, 42374.0, 106.15, 55.18}, {r(1, 1), r(1, 2), r(1, 3), r(2, 1), r(2, 2), r(2, 3)}.Select(Function(v) CDbl(v)).ToArray())
    End Sub

    ' Ask prices of symbols.csv.
    <Fact>
    Public Sub CurrentQuotes()
        Dim r = F.CalcArray("GA6:GB6", "=sGetYahooCurrentQuote(GA1:GB1,""AskRealTime"")")
        Assert.Equal({112.26, 57.22}, {CDbl(r(1, 1)), CDbl(r(1, 2))})
    End Sub

    <Fact>
    Public Sub UnknownSymbolIsValueError()
        Assert.Equal("#VALUE!", F.Calc("=sGetYahooCurrentQuote(GD1,""AskRealTime"")").ToString())
        Assert.Equal("#VALUE!", F.CalcArray("GA8:GB9", "=sGetYahooHistoricalQuotes(GD1,42373,42374,""d"",GC1)")(1, 1).ToString())
    End Sub
End Class
