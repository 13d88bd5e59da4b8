' Econometrics tab of the task pane: command builder and history, quick analysis run, model tables and comparisons,
' re-plots from the charts' menus, series preview. Data: y = 2 + 3x -/+ 0.5 (odd/even x), x = 1..30, headers in row 1.

<Collection("host")>
Public Class EconometricsPaneTests
    Inherits PaneDriver
    ' OLS by hand: Sxx = 30(30^2-1)/12 = 2247.5; Sxe = 15 pairs x 0.5 = 7.5; slope = 3 + 7.5/Sxx; intercept = 48.5 - 15.5 slope.
    Private Shared ReadOnly Slope As Double = 3 + 7.5 / 2247.5, Intercept As Double = 48.5 - 15.5 * Slope

    Public Sub New(f As HostFixture)
        MyBase.New(f)
        f.Fill("A1", {New Object() {"y", "x"}}.Concat(Enumerable.Range(1, 30).Select(Function(i) New Object() {Y(i), i})).ToArray())
        Sheet.Range("A1,B1").Select()
    End Sub

    Private Shared Function Y(i As Integer) As Double
        Return 2 + 3 * i + If(i Mod 2 = 0, 0.5, -0.5)
    End Function

    Private Overloads Sub Run(command As String)
        Ctl(Of RichTextBox)("RichTextBoxEconometrics").Text = command
        Click("btnEconometricRunQuick")
    End Sub

    Private Function Values(chart As String, series As String) As Double()
        Return Ctl(Of Chart)(chart).Series(series).Points.Select(Function(p) p.YValues(0)).ToArray()
    End Function

    Private Function Cell(grid As String, row As Integer, col As Integer) As String
        Return CStr(Ctl(Of DataGridView)(grid).Rows(row).Cells(col).Value)
    End Function

    <Fact>
    Public Sub CommandBuilderWritesTemplatesAndHistoryGoesBackAndForth()
        Dim category = Ctl(Of ComboBox)("ComboBoxEconometricsCategory"), item = Ctl(Of ComboBox)("ComboBoxEconometricsItems"), text = Ctl(Of RichTextBox)("RichTextBoxEconometrics")
        category.SelectedItem = "Regression models" : item.SelectedItem = "Logistic"
        Click("BtnEconometricsConfirmItem")
        Assert.Equal("Logistic: Y[ ] = X1[ ] ", text.Text)
        category.SelectedItem = "Forecast models" : item.SelectedItem = "Holt-Winters_Multiplicative"
        Click("BtnEconometricsConfirmItem")
        Assert.Equal("Holt-Winters_Multiplicative(alpha, beta, gamma, seasonalcycle)", text.Text)
        ' A regression needs one selected area per variable: with a single area the template is empty.
        Sheet.Range("A1").Select()
        category.SelectedItem = "Regression models" : item.SelectedItem = "Linear"
        Click("BtnEconometricsConfirmItem")
        Assert.Equal("", text.Text)
        Run("Log")
        Run("ForecastLastValue()")
        Click("btnRichTextBoxEconometricsBack")
        Assert.Equal("Log", text.Text)
        Click("btnRichTextBoxEconometricsForward")
        Assert.Equal("ForecastLastValue()", text.Text)
    End Sub

    <Fact>
    Public Sub LinearRegressionFillsModelTableSummaryComparisonAndLineChart()
        Run("Y = C + X1")
        Assert.Equal("Linear Regression", Cell("DataGridViewEconometricsModelTable", 0, 1))
        Assert.Equal("C", Cell("DataGridViewEconometricsModelTable", 6, 0))
        Assert.Equal(Intercept, CDbl(Cell("DataGridViewEconometricsModelTable", 6, 1)), 5)
        Assert.Equal(Slope, CDbl(Cell("DataGridViewEconometricsModelTable", 7, 1)), 5)
        Assert.Equal("30", Cell("DataGridViewEconometricsSummary", 0, 1))
        Assert.Equal(Enumerable.Range(1, 30).Select(AddressOf Y), Values("ChartEconometricsLine", "Actual"))
        Assert.Equal(Intercept + Slope, Values("ChartEconometricsLine", "Predicted")(0), 9)
        Dim comparison = Ctl(Of DataGridView)("DataGridViewEconometricModelComparison")
        Assert.Equal("Y=C+X1", Cell("DataGridViewEconometricModelComparison", comparison.Rows.Count - 1, 0))
        Assert.InRange(CDbl(Cell("DataGridViewEconometricModelComparison", comparison.Rows.Count - 1, 6)), 0.9999, 1)
    End Sub

    <Fact>
    Public Sub ForecastLastValueCarriesTheLastObservationForward()
        Run("ForecastLastValue()")
        ' In sample each prediction is the previous value; the 10% forecast window (3 rows) repeats y(30) = 92.5.
        Assert.Equal(Y(29), Values("ChartEconometricsLine", "Predicted")(29))
        Assert.Equal({92.5, 92.5, 92.5}, Values("ChartEconometricsLine", "Predicted (Out of sample)").Skip(30))
        ' A 90% sample ends at y(27) = 82.5; actuals -82.5 after it give |e / y| = 165 / 82.5: MAPE 2.
        Ctl(Of TextBox)("TextBoxEconometricsInSampleMaxPercentual").Text = "90"
        F.Fill("A29", {New Object() {-82.5}, New Object() {-82.5}, New Object() {-82.5}})
        Run("ForecastLastValue()")
        Assert.Contains("2", Ctl(Of DataGridView)("DataGridViewEconometricModelComparison").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(4).Value)))
    End Sub

    ' An empty sample box stops the run with a message instead of throwing out of the click.
    <Fact>
    Public Sub EmptySampleBoxStopsTheRunWithAMessage()
        Ctl(Of TextBox)("TextBoxEconometricsInSampleMinPercentual").Text = ""
        Assert.Equal({"Please enter numeric sample percentages."}, Messages(Sub() Run("Y = C + X1")))
    End Sub

    ' Leaving a cleared sample box keeps the track bar as it was.
    <Fact>
    Public Sub LeavingAClearedSampleBoxKeepsTheTrackBar()
        Dim bar = Ctl(Of Control)("TripleTrackBarEconometrics2"), box = Ctl(Of TextBox)("TextBoxEconometricsInSampleMaxPercentual")
        Dim before = CallByName(bar, "ValueMiddle", CallType.Get)
        box.Text = ""
        GetType(Control).GetMethod("OnLostFocus", Any).Invoke(box, {EventArgs.Empty})
        Assert.Equal(before, CallByName(bar, "ValueMiddle", CallType.Get))
    End Sub

    <Fact>
    Public Sub ChartMenusReplotResidualsHistogramCorrelogramAndSeasonalBoxPlot()
        Run("Y = C + X1")
        Dim e = Enumerable.Range(1, 30).Select(Function(i) Y(i) - Intercept - Slope * i).ToArray()
        MenuItem(Ctl(Of Chart)("ChartEconometricsLine"), "ToolStripEconometricslineei").PerformClick()
        Assert.Equal(e(29), Values("ChartEconometricsLine", "Residual")(29), 9)
        ' Lag-1 autocorrelation of the residuals.
        Dim acf1 = Enumerable.Range(0, 29).Sum(Function(t) e(t) * e(t + 1)) / e.Sum(Function(v) v * v)
        MenuItem(Ctl(Of Chart)("ChartEconometricsCorrelogram"), "ToolStripEconometricsCorrelogramei").PerformClick()
        Assert.Equal(acf1, Ctl(Of Chart)("ChartEconometricsCorrelogram").Series(0).Points(0).YValues(0), 9)
        Dim hist = Ctl(Of Chart)("ChartEconometricsHistogram")
        MenuItem(hist, "ToolStripEconometricsHistogramei").PerformClick()
        CType(MenuItem(hist, "ToolStripEconometricsDistributionsComboBox"), ToolStripComboBox).SelectedItem = "Normal"
        Assert.Equal(2, hist.Series.Count)
        ' The overlay is the Normal fitted to the residuals: mean 0, standard deviation with divisor n.
        Dim sd = Math.Sqrt(e.Sum(Function(v) v * v) / 30)
        Assert.All(hist.Series("theoretical").Points, Sub(p) Assert.Equal(Math.Exp(-p.XValue ^ 2 / (2 * sd * sd)) / (sd * Math.Sqrt(2 * Math.PI)), p.YValues(0), 6))
        Dim box = Ctl(Of Chart)("ChartEconometricsBoxPlot")
        MenuItem(box, "ToolStripEconometricsBoxPlotEi").PerformClick()
        Run(Opens(Of SAFE.FormEconometricsBoxPlot)(Sub() MenuItem(box, "ToolStripMenuItemEconometricsSeasonality").PerformClick()), "OK", "TextBoxEconometricsSeasonLenght", "5")
        ' Season 1 of 5 holds residuals 1, 6, 11, ...
        Assert.Equal({0, 5, 10, 15, 20, 25}.Select(Function(i) Math.Round(e(i), 9)), box.Series("DataSeries1").Points.Select(Function(p) Math.Round(p.YValues(0), 9)))
        Assert.Equal("DataSeries1;DataSeries2;DataSeries3;DataSeries4;DataSeries5", box.Series("BoxPlotSeries")("BoxPlotSeries"))
    End Sub

    ' A table of the three in-sample columns only: an out-of-sample line choice falls back to the last column.
    <Fact>
    Public Sub LineChoicePastTheColumnsPlotsTheLastColumn()
        SAFE.SAFEEconometricsGlobals.globalEconometricsSeriesValues = New Object(,) {{1.0, 1.5, -0.5}, {2.0, 1.5, 0.5}}
        SAFE.SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_LineChart = "yo"
        AddIn.cPlotRunEconometricsQuickAnalysis_LineChart(Ctl(Of Chart)("ChartEconometricsLine"))
        Assert.Equal({-0.5, 0.5}, Values("ChartEconometricsLine", "Residual"))
    End Sub

    ' A selected empty cell is skipped and the areas after it are still read; the run then stops with a message instead of
    ' going on with the previous selection's table.
    <Fact>
    Public Sub EmptyAreaIsSkippedAndLaterAreasAreRead()
        Run("Y = C + X1")
        Sheet.Range("D1,B1").Select()
        Assert.Single(Messages(Sub() Run("ForecastLastValue()")))
        Assert.Equal(30, CType(SAFE.SAFEEconometricsGlobals.globalcColumnSeriesFromRange_Series(1), Double(,)).Length)
    End Sub

    <Fact>
    Public Sub PreviewListsTheSeriesAndSampleSizes()
        Dim form = Opens(Of SAFE.FormEconometricsPreviewSeries)(Sub() Click("BtnEconometricsRunSeriesPreview"))
        Assert.Equal("30", Field(Of TextBox)(form, "TextBoxSampleObservations").Text)
        Assert.Equal("3", Field(Of TextBox)(form, "TextBoxForecastObservations").Text)
        Dim row = Field(Of DataGridView)(form, "DataGridViewEconometricsPreview").Rows(1).Cells
        Assert.Equal({"X1", "x", "$B$2:$B$31"}, {row(0).Value, row(1).Value, row(2).Value}.Select(Function(v) CStr(v)))
    End Sub
End Class
