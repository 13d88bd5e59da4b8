' The task pane, created behind the licence check (the add-in's own pane is disabled while unlicensed), and the quote forms.
Imports Excel = Microsoft.Office.Interop.Excel

<Collection("host")>
Public Class TaskPaneTests
    Inherits PaneTest

    Public Sub New(f As HostFixture)
        MyBase.New(f)
    End Sub

    ' The pane loads its image lists from the project's resources and shows its five tabs: Simulations, Actuarial, Finance, Econometrics, General.
    <Fact>
    Public Sub PaneShowsItsFiveTabs()
        Using d As New PaneDriver(F, "PaneTabs")
            Assert.True(d.Pane.Visible)
            Assert.Equal({"S", "A", "F", "E", "+"}, d.Ctl(Of TabControl)("TabControl1").TabPages.Cast(Of TabPage)().Select(Function(t) t.Text.Trim()).ToArray())
            Assert.Equal(41, PaneDriver.Field(Of ImageList)(d.Pane, "ImageListSAFETaskPaneButtons").Images.Count)
        End Using
    End Sub

    ' Historical closes of AAPL and MSFT on 4-5 January 2016, written by the report on its "Series" sheet.
    <Fact>
    Public Sub HistoricalQuotesForm()
        Dim ws = Pane.OnNewSheet(F, "Tickers", Sub(a)
                                                   F.App.Range("'Tickers'!B2").Value2 = "AAPL"
                                                   F.App.Range("'Tickers'!C2").Value2 = "MSFT"
                                                   Dim form As New SAFE.FormYahoo()
                                                   Pane.Field(Of DateTimePicker)(form, "DateTimePickerStart").Value = #1/4/2016#
                                                   Pane.Field(Of DateTimePicker)(form, "DateTimePickerEnd").Value = #1/5/2016#
                                                   Pane.Run(form, "Run", "TextBoxTickers", "'Tickers'!B2:C2", "ComboBoxField", "Close")
                                               End Sub)
        Dim cells = CType(ws.UsedRange.Value2, Object(,)).Cast(Of Object)().Where(Function(v) v IsNot Nothing).Select(Function(v) v.ToString()).ToList()
        Assert.Contains("105.89", cells)
        Assert.Contains("55.18", cells)
    End Sub

    ' Current ask prices of symbols.csv, written at the destination.
    <Fact>
    Public Sub CurrentQuotesForm()
        Dim ws = Pane.OnNewSheet(F, "Rtd", Sub(a)
                                               F.App.Range("'Rtd'!B2").Value2 = "AAPL"
                                               F.App.Range("'Rtd'!B3").Value2 = "MSFT"
                                               Pane.Run(New SAFE.FormYahooRTD(), "Run", "TextBoxTickers", "'Rtd'!B2:B3", "TextBoxDestination", "'Rtd'!D2", "ComboBoxField", "AskRealTime")
                                           End Sub)
        Dim cells = CType(ws.UsedRange.Value2, Object(,)).Cast(Of Object)().Where(Function(v) v IsNot Nothing).Select(Function(v) v.ToString()).ToList()
        Assert.Contains("112.26", cells)
        Assert.Contains("57.22", cells)
    End Sub
End Class
