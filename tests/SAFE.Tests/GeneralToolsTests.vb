' General ("+") tab of the task pane: matrix select/reshape/generate/common operations, level curve, sensitivity,
' integrate, and the charts: palettes, formatting, zoom, copy to sheet, values to grid. A = [[1,2,3],[4,5,6],[10,8,9]] at A1.

<Collection("host")>
Public Class GeneralToolsTests
    Implements IDisposable
    Private ReadOnly D As PaneDriver

    Public Sub New(f As HostFixture)
        D = New PaneDriver(f, "GeneralToolsTests")
        f.Fill("A1", {New Object() {1, 2, 3}, New Object() {4, 5, 6}, New Object() {10, 8, 9}})
        D.Sheet.Range("A1:C3").Select()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        D.Dispose()
    End Sub

    Private Function Block(a As String) As String
        Return String.Join(";", CType(D.Sheet.Range(a).Value2, Object(,)).Cast(Of Object)().Select(Function(v) If(v Is Nothing, "", CStr(Math.Round(CDbl(v), 9)))))
    End Function

    Private Sub Choose(combo As String, item As String, button As String)
        D.Ctl(Of ComboBox)(combo).SelectedItem = item
        D.Click(button)
    End Sub

    <Fact>
    Public Sub SelectMarksTheChosenCells()
        Choose("ComboBoxGeneralSelect", "Upper triangular", "ButtonGeneralSelect")
        Assert.Equal("$A$1,$B$1,$C$1,$B$2,$C$2,$C$3", D.F.App.Selection.Address)
        D.Sheet.Range("A1:C3").Select()
        Choose("ComboBoxGeneralSelect", "Secondary diagonal", "ButtonGeneralSelect")
        Assert.Equal("$C$1,$B$2,$A$3", D.F.App.Selection.Address)
    End Sub

    <Fact>
    Public Sub CopyAndPasteReshapesToTheCellAskedFor()
        D.F.App.InputBoxAnswers.Enqueue("$E$1")
        Choose("ComboBoxGeneralCopyAndPaste", "Transpose", "ButtonGeneralCopyAndPaste")
        Assert.Equal("1;4;10;2;5;8;3;6;9", Block("E1:G3"))
        D.Sheet.Range("A1:C3").Select()
        D.F.App.InputBoxAnswers.Enqueue("$I$1")
        Choose("ComboBoxGeneralCopyAndPaste", "Vertical (column-major order)", "ButtonGeneralCopyAndPaste")
        Assert.Equal("1;4;10;2;5;8;3;6;9", Block("I1:I9"))
    End Sub

    <Fact>
    Public Sub GenerateFillsTheSelection()
        D.Sheet.Range("E1:G3").Select()
        Choose("ComboBoxGeneralGenerate", "Ones (lower triangular)", "ButtonGeneralGenerate")
        Assert.Equal("1;;;1;1;;1;1;1", Block("E1:G3"))
        D.Sheet.Range("E5:G7").Select()
        Choose("ComboBoxGeneralGenerate", "Random (correlation matrix)", "ButtonGeneralGenerate")
        Dim r = D.Sheet.Range("E5:G7")
        Assert.All({1, 2, 3}, Sub(i) Assert.Equal(1.0, CDbl(r.Cells(i, i).Value2), 9))
        Assert.Equal(CDbl(r.Cells(2, 1).Value2), CDbl(r.Cells(1, 2).Value2))
    End Sub

    <Fact>
    Public Sub CommonOperationsWriteFormulasOrValues()
        Dim ops = D.Ctl(Of ComboBox)("ComboBoxGeneralCommonOperations")
        D.Click("ButtonGeneralCommonOperations")
        Assert.Empty(Application.OpenForms.OfType(Of SAFE.FormGeneralCommonOperations)())
        ops.SelectedItem = "Inverse"
        Dim f = D.Opens(Of SAFE.FormGeneralCommonOperations)(Sub() D.Click("ButtonGeneralCommonOperations"))
        PaneDriver.Field(Of TextBox)(f, "TextBoxRefEditCommonOperationsOutput").Text = "E1"
        PaneDriver.Field(Of RadioButton)(f, "RadioButtonCommonOperationsFormulas").Checked = True
        PaneDriver.Press(f, "OK")
        Assert.Equal("=sMxInv($A$1:$C$3)", D.Sheet.Range("E1").Formula)
        ' det A = -9; first row of the inverse = (-3, 6, -3)/-9.
        Assert.Equal("0.333333333;-0.666666667;0.333333333", Block("E1:G1"))
        ops.SelectedItem = "Multiplication"
        f = D.Opens(Of SAFE.FormGeneralCommonOperations)(Sub() D.Click("ButtonGeneralCommonOperations"))
        PaneDriver.Field(Of TextBox)(f, "TextBoxRefEditCommonOperations2").Text = "$A$1:$C$3"
        PaneDriver.Field(Of TextBox)(f, "TextBoxRefEditCommonOperationsOutput").Text = "E5"
        PaneDriver.Field(Of RadioButton)(f, "RadioButtonCommonOperationsValues").Checked = True
        PaneDriver.Press(f, "OK")
        ' A*A, first row: 1+8+30, 2+10+24, 3+12+27
        Assert.Equal("39;36;42", Block("E5:G5"))
        Assert.False(CBool(D.Sheet.Range("E5").HasFormula))
    End Sub

    ''' <summary>f(x) = x^2 + 3 in C5 with x in A5.</summary>
    Private Sub Formula()
        D.Sheet.Range("A5").Value2 = 2
        D.Sheet.Range("C5").Formula = "=A5*A5+3"
        D.Sheet.Range("C5").Select()
    End Sub

    <Fact>
    Public Sub LevelCurvePlotsTheFormulaOverTheInterval()
        Formula()
        Dim f = D.Opens(Of SAFE.FormGeneralSensitivityAnalisys)(Sub() D.Click("ButtonGeneralRunSensitivityAnalisys"))
        PaneDriver.Field(Of TextBox)(f, "TextBoxx").Text = "$A$5"
        PaneDriver.Field(Of TextBox)(f, "TextBoxMinimum").Text = "0"
        PaneDriver.Field(Of TextBox)(f, "TextBoxMaximum").Text = "4"
        PaneDriver.Field(Of TextBox)(f, "TextBoxNumberOfPoints").Text = "5"
        PaneDriver.Press(f, "Run")
        Dim pts = D.Ctl(Of Chart)("ChartGeneralSensitivityAnalisys").Series(0).Points
        Assert.Equal(5, pts.Count)
        Assert.All(pts, Sub(p) Assert.Equal(p.XValue * p.XValue + 3, p.YValues(0), 9))
        Assert.Equal(2.0, D.Sheet.Range("A5").Value2)
    End Sub

    <Fact>
    Public Sub SensitivityGivesDerivativesAndImpactsOfEachInput()
        Formula()
        D.Click("ButtonGeneralSensitivityJacobian")
        Dim row = D.Ctl(Of DataGridView)("DataGridViewGenericJacobian").Rows(0).Cells
        ' At x = 2: +1 gives 12 - 7 = 5; +10% gives 7.84 - 7 = 0.84; f' = 4; f'' = 2.
        Assert.Equal("$A$5", CStr(row(0).Value))
        Assert.Equal({5, 0.84, 4, 2}, {1, 2, 3, 4}.Select(Function(j) Math.Round(CDbl(row(j).Value), 2)))
        Assert.Equal(2.0, D.Sheet.Range("A5").Value2)
    End Sub

    <Fact>
    Public Sub IntegrateAddsTheIntegralToTheGrid()
        Formula()
        Dim f = D.Opens(Of SAFE.FormGeneralIntegral)(Sub() D.Click("ButtonGeneralIntegral"))
        PaneDriver.Field(Of TextBox)(f, "TextBoxx").Text = "$A$5"
        PaneDriver.Field(Of TextBox)(f, "TextBoxMinimum").Text = "0"
        PaneDriver.Field(Of TextBox)(f, "TextBoxMaximum").Text = "3"
        PaneDriver.Field(Of TextBox)(f, "TextBoxNumberOfPoints").Text = "301"
        PaneDriver.Press(f, "Run")
        Dim grid = D.Ctl(Of DataGridView)("DataGridViewGeneralIntegral")
        ' Integral of x^2 + 3 over [0, 3] = 9 + 9.
        Assert.Equal(18, CDbl(grid.Rows(grid.Rows.Count - 1).Cells(4).Value), 3)
    End Sub

    <Fact>
    Public Sub PalettesColourTheActiveChartAndTheSelectedCells()
        Dim co = D.Sheet.ChartObjects().Add(200, 10, 300, 200)
        Dim s1 = co.Chart.SeriesCollection().NewSeries(), s2 = co.Chart.SeriesCollection().NewSeries()
        s1.Values = D.Sheet.Range("A1:A3") : s2.Values = D.Sheet.Range("B1:B3")
        co.Activate()
        D.Ctl(Of ComboBox)("ComboBoxPaletteType").SelectedItem = "Sequence"
        D.Ctl(Of ComboBox)("ComboBoxPaletteName").SelectedItem = "Blues"
        ' Blues, 8 colours: first (247,251,255), last (8,48,107).
        Assert.Equal(Drawing.Color.FromArgb(247, 251, 255), D.Ctl(Of Label)("LabelColor1").BackColor)
        Assert.Equal(Drawing.Color.FromArgb(8, 48, 107), D.Ctl(Of Label)("LabelColor8").BackColor)
        Choose("ComboBoxApplyFormat", "All chart series", "BtnApplyFormat")
        Assert.Equal(RGB(247, 251, 255), s1.Format.Line.ForeColor.RGB)
        Assert.Equal(RGB(8, 48, 107), s2.Format.Fill.ForeColor.RGB)
        D.Click("ButtonGeneralGraphGray")
        Assert.Equal(RGB(230, 230, 230), co.Chart.PlotArea.Format.Fill.ForeColor.RGB)
        D.Sheet.Range("A1:C3").Select()
        Choose("ComboBoxApplyFormat", "Selected cells (uniform)", "BtnApplyFormat")
        Assert.Equal(RGB(247, 251, 255), D.Sheet.Range("A1").Interior.Color)
        Assert.Equal(RGB(8, 48, 107), D.Sheet.Range("A3").Interior.Color)
    End Sub

    <Fact>
    Public Sub ZoomCopiesTheChartToTheSheetAndItsValuesToAGrid()
        Formula()
        Dim lc = D.Opens(Of SAFE.FormGeneralSensitivityAnalisys)(Sub() D.Click("ButtonGeneralRunSensitivityAnalisys"))
        PaneDriver.Field(Of TextBox)(lc, "TextBoxx").Text = "$A$5"
        PaneDriver.Press(lc, "Run")
        Dim src = D.Ctl(Of Chart)("ChartGeneralSensitivityAnalisys")
        ' The double-click handlers then title Form.ActiveForm, which stays Nothing without a window manager.
        Dim z = D.Opens(Of SAFE.FormChartZoom)(Sub() GetType(SAFE.SAFETaskPane).GetMethod("ChartTaskPaneDoubleClickZoom", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(D.Pane, {src}))
        Dim zoomed = PaneDriver.Field(Of Chart)(z, "ChartZoom")
        Assert.Equal(src.Series(0).Points.Select(Function(p) p.YValues(0)), zoomed.Series(0).Points.Select(Function(p) p.YValues(0)))
        PaneDriver.Field(Of TextBox)(z, "TextBoxTitle").Text = "f(x)"
        PaneDriver.Press(z, "Set titles")
        Assert.Equal("f(x)", zoomed.Titles(0).Text)
        D.F.App.CutCopyMode = False
        PaneDriver.Press(z, "Copy to sheet")
        Assert.Equal(1, D.Sheet.Shapes.Count)
        Dim g = D.Opens(Of SAFE.FormDataGridView)(Sub() PaneDriver.Press(z, "Values to grid"))
        Dim grid = PaneDriver.Field(Of DataGridView)(g, "FormDataGridView_DataGrid")
        Assert.Equal(src.Series(0).Points.Count, grid.Rows.Count)
        Assert.Equal(src.Series(0).Points(0).XValue, CDbl(grid.Rows(0).Cells(0).Value))
        Assert.Equal(src.Series(0).Points(0).YValues(0), CDbl(grid.Rows(0).Cells(1).Value))
    End Sub
End Class
