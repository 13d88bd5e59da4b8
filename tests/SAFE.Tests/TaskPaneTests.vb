' The task pane, created behind the licence check (the add-in's own pane is disabled while unlicensed), and the quote forms.

<Collection("host")>
Public Class TaskPaneTests
    Inherits PaneDriver

    Public Sub New(f As HostFixture)
        MyBase.New(f)
    End Sub

    ' The pane shows its five tabs: Simulations, Actuarial, Finance, Econometrics, General.
    <Fact>
    Public Sub PaneShowsItsFiveTabs()
        Assert.True(Pane.Visible)
        Assert.Equal({"S", "A", "F", "E", "+"}, Ctl(Of TabControl)("TabControl1").TabPages.Cast(Of TabPage)().Select(Function(t) t.Text.Trim()).ToArray())
    End Sub

    ' Historical closes of AAPL and MSFT on 4-5 January 2016, written by the report on its "Series" sheet.
    <Fact>
    Public Sub HistoricalQuotesForm()
        Dim ws = OnNewSheet("Tickers", Sub(a)
                                           F.App.Range("'Tickers'!B2").Value2 = "AAPL"
                                           F.App.Range("'Tickers'!C2").Value2 = "MSFT"
                                           Dim form As New SAFE.FormYahoo()
                                           Field(Of DateTimePicker)(form, "DateTimePickerStart").Value = #1/4/2016#
                                           Field(Of DateTimePicker)(form, "DateTimePickerEnd").Value = #1/5/2016#
                                           Run(form, "Run", "TextBoxTickers", "'Tickers'!B2:C2", "ComboBoxField", "Close")
                                       End Sub)
        Dim cells = Written(ws)
        Assert.Contains("105.89", cells)
        Assert.Contains("55.18", cells)
    End Sub

    ' Current ask prices of symbols.csv, written at the destination.
    <Fact>
    Public Sub CurrentQuotesForm()
        Dim ws = OnNewSheet("Rtd", Sub(a)
                                       F.App.Range("'Rtd'!B2").Value2 = "AAPL"
                                       F.App.Range("'Rtd'!B3").Value2 = "MSFT"
                                       Run(New SAFE.FormYahooRTD(), "Run", "TextBoxTickers", "'Rtd'!B2:B3", "TextBoxDestination", "'Rtd'!D2", "ComboBoxField", "AskRealTime")
                                   End Sub)
        Dim cells = Written(ws)
        Assert.Contains("112.26", cells)
        Assert.Contains("57.22", cells)
    End Sub

    ' The values in the used range of the sheet, as text.
    Private Shared Function Written(ws As Microsoft.Office.Interop.Excel.Worksheet) As List(Of String)
        Return CType(ws.UsedRange.Value2, Object(,)).Cast(Of Object)().Where(Function(v) v IsNot Nothing).Select(Function(v) v.ToString()).ToList()
    End Function
End Class
