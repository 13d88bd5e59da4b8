' Calendars from the database (seeded calendar 1 'TARGET', the persistent calendar) and business days (area DA91:DZ120).
' Serials (1900 system): 45292 Mon 1 Jan 2024 (holiday), 45380 Good Friday 29 Mar, 45383 Easter Monday 1 Apr, 45413 1 May,
' 45657 Tue 31 Dec 2024, 45658 1 Jan 2025 (holiday), 46022 Wed 31 Dec 2025.
<Collection("host")>
Public Class CalendarTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    <Fact>
    Public Sub CalendarsAndHolidays()
        Dim n = F.CalcArray("DA91:DB91", "=sCalendarNames()")
        Assert.Equal({"1", "TARGET"}, {CStr(n(1, 1)), CStr(n(1, 2))})
        Dim h = F.CalcArray("DA92:DE92", "=sCalendarWeekdayHolidays(""TARGET"",45292,45500)")
        Assert.Equal({"45292", "45380", "45383", "45413", "#N/A"}, Enumerable.Range(1, 5).Select(Function(j) h(1, j).ToString()))
        Assert.Equal("#VALUE!", F.Calc("=sCalendarWeekdayHolidays(""NOPE"",0,100000)").ToString())
    End Sub

    ' Tue 26 Mar + 3 business days skips Good Friday, the weekend and Easter Monday: Tue 2 Apr. NETWORKDAYS(26 Mar, 2 Apr) = 4,
    ' less the first day; backwards from 2 Apr to 26 Mar NETWORKDAYS is -4, less the first day: -3. Good Friday is not a business day.
    <Theory>
    <InlineData("sBusinessDaysAfter(45377,3)", 45384)>
    <InlineData("sBusinessDaysBetween(45377,45384)", 3)>
    <InlineData("sBusinessDaysBetween(45384,45377)", -3)>
    <InlineData("sIsBusinessDay(45380)", False)>
    Public Sub BusinessDays(formula As String, expected As Object)
        Assert.Equal(expected.ToString(), F.Calc("=" & formula).ToString())
    End Sub

    ' First business days of Jan-Mar 2024: 2 Jan, 1 Feb, 1 Mar; last: 31 Jan, 29 Feb, 28 Mar (29 Mar Good Friday); quarters from
    ' 1 Jan: 2 Jan, 2 Apr (1 Apr Easter Monday); quarter ends from Sun 31 Mar: 28 Mar, Fri 28 Jun; first of 2024 and 2025: 2 Jan;
    ' year ends 31 Dec 2024 and 2025; day 30 of each month (30 Feb = 1 Mar, Sat 30 Mar) rolled forward / back.
    <Theory>
    <InlineData("sSequenceOfFirstBusinessDayInMonth(45292,3)", 45293, 45323, 45352)>
    <InlineData("sSequenceOfLastBusinessDayInMonth(45292,3)", 45322, 45351, 45379)>
    <InlineData("sSequenceOfFirstBusinessDayInQuarter(45292,2)", 45293, 45384, Nothing)>
    <InlineData("sSequenceOfLastBusinessDayInQuarter(45382,2)", 45379, 45471, Nothing)>
    <InlineData("sSequenceOfLastBusinessDayInQuarter(45473,3)", 45471, 45565, 45657)>
    <InlineData("sSequenceOfFirstBusinessDayInYear(45292,2)", 45293, 45659, Nothing)>
    <InlineData("sSequenceOfLastBusinessDayInYear(45657,2)", 45657, 46022, Nothing)>
    <InlineData("sSequenceOfFirstBusinessDayOnOrAfterDayN(45292,3,30)", 45321, 45352, 45384)>
    <InlineData("sSequenceOfFirstBusinessDayOnOrBeforeDayN(45292,3,30)", 45321, 45352, 45379)>
    <InlineData("sSequenceOfBusinessDaysSince(45377,3)", 45377, 45378, 45379)>
    <InlineData("sSequenceOfBusinessDaysBetween(45379,45384)", 45379, 45384, Nothing)>
    Public Sub Sequences(formula As String, d1 As Integer, d2 As Integer, d3 As Object)
        Dim n = If(d3 Is Nothing, 2, 3)
        Dim s = F.CalcArray("DA93:DA95", "=" & formula)
        Assert.Equal({d1, d2, d3}.Take(n).Select(Function(x) CDbl(x)), Enumerable.Range(1, n).Select(Function(i) CDbl(s(i, 1))))
        Dim r = F.CalcArray("DB93:DD93", "=" & formula.TrimEnd(")"c) & ",FALSE)")
        Assert.Equal(CDbl(d2), CDbl(r(1, 2)))
    End Sub

    <Theory>
    <InlineData("sSequenceOfLastBusinessDayInMonth(45292,0)")>
    <InlineData("sSequenceOfLastBusinessDayInQuarter(45292,0)")>
    Public Sub NoPeriodsIsValueError(formula As String)
        Assert.Equal("#VALUE!", F.Calc("=" & formula).ToString())
    End Sub
End Class
