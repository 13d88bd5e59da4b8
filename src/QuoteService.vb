' The historical-price requests of sGetYahooHistoricalQuotes, answered over HTTP by the quote service at
' My.Settings.QuoteServiceUrl (table.csv: Date,Open,High,Low,Close,Volume,Adj Close, one row a date, ascending).
Partial Public Class XLLModule1

    Partial Friend Class XLLContainer

        ''' <summary>The service's answer to the request (relative to its address); a refused request throws.</summary>
        Private Shared Function QuoteServiceGet(ByVal request As String) As String
            Using client As New System.Net.WebClient With {.Proxy = Nothing}
                Return client.DownloadString(My.Settings.QuoteServiceUrl & request)
            End Using
        End Function

        ''' <summary>All the daily prices of the symbol, as the service's CSV text.</summary>
        Private Shared Function GetAwaiterRaw(ByVal symbol As String) As Task(Of String)
            Return Task.Run(Function() QuoteServiceGet("table.csv?s=" & Uri.EscapeDataString(symbol)))
        End Function

        ''' <summary>
        ''' The prices of the symbol between two date serials, daily, weekly or monthly (by the first letter of
        ''' DayOrWeekOrMonth): one row a date, the date serial first, then the asked fields (all when none is asked).
        ''' </summary>
        Private Shared Function GetAwaiter(ByVal symbol As String, ByVal StartDate As Integer, ByVal EndDate As Integer, ByVal DayOrWeekOrMonth As String, ByVal Fields As Object) As Task(Of Object(,))
            Dim a As Date = Date.FromOADate(StartDate)
            Dim b As Date = Date.FromOADate(EndDate)
            Dim request As String = String.Format("table.csv?s={0}&a={1}&b={2}&c={3}&d={4}&e={5}&f={6}&g={7}", Uri.EscapeDataString(symbol),
                                        a.Month - 1, a.Day, a.Year, b.Month - 1, b.Day, b.Year, LCase(Left(Trim(DayOrWeekOrMonth), 1)))
            Return Task.Run(Function() QuoteTable(QuoteServiceGet(request), Fields))
        End Function

        Private Shared Function QuoteTable(ByVal csv As String, ByVal Fields As Object) As Object(,)
            Dim lines() As String = csv.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim head As New List(Of String)
            For Each h As String In lines(0).Split(","c)
                head.Add(h.Trim())
            Next
            Dim items As IEnumerable = If(TypeOf Fields Is Array, CType(Fields, IEnumerable), New Object() {Fields})
            Dim asked As New List(Of String)
            For Each f As Object In items
                If Not sIsMissing(f) Then
                    Dim Field As String = Trim(CStr(f))
                    If Field <> "" AndAlso Not Field.Equals("Date", StringComparison.OrdinalIgnoreCase) Then asked.Add(Field)
                End If
            Next
            Dim cols As New List(Of Integer) From {0}
            For Each f As String In asked
                Dim c As Integer = head.FindIndex(Function(h) h.Equals(f, StringComparison.OrdinalIgnoreCase))
                If c < 0 Then Throw New ArgumentException("Unknown field: " & f)
                cols.Add(c)
            Next
            If asked.Count = 0 Then
                For j As Integer = 1 To head.Count - 1
                    cols.Add(j)
                Next
            End If
            Dim table(lines.Length - 2, cols.Count - 1) As Object
            For i As Integer = 1 To lines.Length - 1
                Dim v() As String = lines(i).Split(","c)
                table(i - 1, 0) = Date.ParseExact(v(0).Trim(), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture).ToOADate()
                For j As Integer = 1 To cols.Count - 1
                    table(i - 1, j) = Double.Parse(v(cols(j)), Globalization.CultureInfo.InvariantCulture)
                Next
            Next
            Return table
        End Function

    End Class

End Class
