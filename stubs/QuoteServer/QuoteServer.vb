' Stands in for the Yahoo quote services: an HTTP server on 127.0.0.1 that answers the current-quote (YQL, JSON) and
' historical-price (table.csv) requests from the daily prices in quotes.csv and the symbol data in symbols.csv.
'   GET /table.csv?s=SYM[&a=month-1&b=day&c=year&d=month-1&e=day&f=year][&g=d|w|m]  -> Date,Open,High,Low,Close,Volume,Adj Close
'   GET /v1/public/yql?q=select * from yahoo.finance.quotes where symbol in ("A","B")&format=json -> query.results.quote[...]
' An unknown symbol, or no prices between the dates, is answered with 404 and {"error":{"description":...}}.
Public Module QuoteServer
    Private Rows As List(Of String())
    Private Info As Dictionary(Of String, String())
    Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ' Run on its own: mono QuoteServer.exe
    Sub Main()
        Start()
        Console.WriteLine("Quote service stand-in listening on http://127.0.0.1:18080/")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ' Loads the data files (beside the assembly) and serves them on 127.0.0.1:18080 from a background thread.
    Public Sub Start()
        Dim folder = {AppDomain.CurrentDomain.BaseDirectory, Path.GetDirectoryName(GetType(QuoteServer).Assembly.Location)}.
            First(Function(d) File.Exists(Path.Combine(d, "quotes.csv")))
        Rows = Load(Path.Combine(folder, "quotes.csv")).OrderBy(Function(r) r(1), StringComparer.Ordinal).ToList()
        Info = Load(Path.Combine(folder, "symbols.csv")).ToDictionary(Function(r) r(0), StringComparer.OrdinalIgnoreCase)
        Dim l As New HttpListener
        l.Prefixes.Add("http://127.0.0.1:18080/")
        l.Start()
        Call New Thread(Sub()
                            Do
                                Dim c = l.GetContext()
                                ThreadPool.QueueUserWorkItem(Sub() Serve(c))
                            Loop
                        End Sub) With {.IsBackground = True}.Start()
    End Sub

    Private Function Load(file As String) As IEnumerable(Of String())
        Return IO.File.ReadAllLines(file).Skip(1).Where(Function(s) s.Trim() <> "").Select(Function(s) s.Trim().Split(","c))
    End Function

    Private Sub Serve(c As HttpListenerContext)
        Dim status = 200, type = "text/csv", body As String
        Try
            Dim q = c.Request.QueryString
            Select Case c.Request.Url.AbsolutePath.ToLowerInvariant().TrimEnd("/"c)
                Case "/table.csv" : body = History(q("s"), q)
                Case "/v1/public/yql" : type = "application/json" : body = Current(q("q"))
                Case Else : Throw New KeyNotFoundException("No such service: " & c.Request.Url.AbsolutePath)
            End Select
        Catch ex As Exception
            status = If(TypeOf ex Is KeyNotFoundException, 404, 400) : type = "application/json"
            body = "{""error"":{""lang"":""en-US"",""description"":" & Js(ex.Message) & "}}"
        End Try
        Try
            Dim b = Encoding.UTF8.GetBytes(body)
            c.Response.StatusCode = status
            c.Response.KeepAlive = False
            c.Response.ContentType = type & "; charset=utf-8"
            c.Response.ContentLength64 = b.Length
            c.Response.OutputStream.Write(b, 0, b.Length)
            c.Response.Close()
        Catch ' the client went away
        End Try
    End Sub

    Private Function Prices(symbol As String) As List(Of String())
        Dim r = Rows.Where(Function(x) String.Equals(x(0), symbol, StringComparison.OrdinalIgnoreCase)).ToList()
        If r.Count = 0 Then Throw New KeyNotFoundException("Unknown symbol: " & symbol)
        Return r
    End Function

    Private Function D(s As String) As Date
        Return Date.ParseExact(s, "yyyy-MM-dd", Inv)
    End Function

    Private Function N(s As String) As Double
        Return Double.Parse(s, Inv)
    End Function

    ' Daily rows between the dates, or one row per week (from Monday) or month: the first day's date and open, the highest
    ' high, the lowest low, the last close and adjusted close, and the average daily volume.
    Private Function History(symbol As String, q As Specialized.NameValueCollection) As String
        Dim all = Prices(symbol)
        Dim first = If(q("c") Is Nothing, Date.MinValue, New Date(CInt(q("c")), CInt(q("a")) + 1, CInt(q("b"))))
        Dim last = If(q("f") Is Nothing, Date.MaxValue, New Date(CInt(q("f")), CInt(q("d")) + 1, CInt(q("e"))))
        Dim g = LCase(If(q("g"), "d"))
        Dim period As Func(Of Date, Date)
        Select Case g
            Case "d" : period = Function(x) x
            Case "w" : period = Function(x) x.AddDays(-((CInt(x.DayOfWeek) + 6) Mod 7))
            Case "m" : period = Function(x) New Date(x.Year, x.Month, 1)
            Case Else : Throw New ArgumentException("Unknown frequency: " & g)
        End Select
        Dim groups = all.Where(Function(r) D(r(1)) >= first AndAlso D(r(1)) <= last).GroupBy(Function(r) period(D(r(1)))).ToList()
        If groups.Count = 0 Then Throw New KeyNotFoundException("No prices of " & symbol & " between the dates asked")
        Dim sb As New StringBuilder("Date,Open,High,Low,Close,Volume,Adj Close" & vbLf)
        For Each p In groups
            Dim a = p.First(), z = p.Last()
            sb.Append(String.Join(",", a(1), a(2), p.Max(Function(r) N(r(3))).ToString("0.00", Inv), p.Min(Function(r) N(r(4))).ToString("0.00", Inv),
                                  z(5), Math.Round(p.Average(Function(r) N(r(6)))).ToString(Inv), z(7))).Append(vbLf)
        Next
        Return sb.ToString()
    End Function

    ' The latest day of each symbol asked in the YQL query, with the symbol's name, currency, exchange, bid and ask.
    Private Function Current(yql As String) As String
        Dim symbols = Regex.Matches(If(yql, ""), """([^""]*)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToList()
        If symbols.Count = 0 Then Throw New ArgumentException("The query names no symbol: " & yql)
        Dim quotes As New List(Of String)
        For Each s In symbols
            Dim p = Prices(s), t = p(p.Count - 1), prev = If(p.Count > 1, N(p(p.Count - 2)(5)), N(t(2)))
            Dim i As String() = Nothing
            If Not Info.TryGetValue(s, i) Then i = {s, "", "", "", "", ""}
            Dim ch = N(t(5)) - prev, sign = If(ch >= 0, "+", "")
            Dim f As New List(Of KeyValuePair(Of String, String)) From {
                KV("symbol", t(0)), KV("Name", i(1)), KV("Currency", i(2)), KV("StockExchange", i(3)), KV("Ask", i(5)), KV("Bid", i(4)),
                KV("AskRealTime", i(5)), KV("BidRealTime", i(4)), KV("LastTradePriceOnly", t(5)), KV("LastTradeDate", D(t(1)).ToString("M/d/yyyy", Inv)),
                KV("Open", t(2)), KV("DaysHigh", t(3)), KV("DaysLow", t(4)), KV("Volume", t(6)), KV("PreviousClose", prev.ToString(Inv)),
                KV("Change", sign & ch.ToString("0.00", Inv)), KV("ChangeRealTime", sign & ch.ToString("0.00", Inv)),
                KV("ChangeinPercent", sign & (100 * ch / prev).ToString("0.00", Inv) & "%")}
            quotes.Add("{" & String.Join(",", f.Select(Function(x) Js(x.Key) & ":" & If(x.Value = "", "null", Js(x.Value)))) & "}")
        Next
        Return "{""query"":{""count"":" & quotes.Count & ",""created"":""" & Date.UtcNow.ToString("yyyy-MM-ddTHH:mm:ssZ", Inv) &
            """,""lang"":""en-US"",""results"":{""quote"":[" & String.Join(",", quotes) & "]}}}"
    End Function

    Private Function KV(k As String, v As String) As KeyValuePair(Of String, String)
        Return New KeyValuePair(Of String, String)(k, v)
    End Function

    Private Function Js(s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function
End Module
