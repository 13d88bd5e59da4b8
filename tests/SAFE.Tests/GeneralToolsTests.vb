' General ("+") tab of the task pane: matrix select/reshape/generate/common operations, level curve, sensitivity,
' integrate, and the charts: palettes, formatting, zoom, copy to sheet, values to grid. A = [[1,2,3],[4,5,6],[10,8,9]] at A1.

<Collection("host")>
Public Class GeneralToolsTests
    Inherits PaneDriver

    ''' <summary>
    ''' xUnit builds a new instance for each test, so A is rewritten at A1:C3 and selected again
    ''' before every test; the tools below work on whatever is selected, which is why tests reselect
    ''' before each step.
    ''' </summary>
    Public Sub New(f As HostFixture)
        MyBase.New(f)
        f.Fill("A1", {New Object() {1, 2, 3}, New Object() {4, 5, 6}, New Object() {10, 8, 9}})
        Sheet.Range("A1:C3").Select()
    End Sub

    <Fact>
    Public Sub SelectMarksTheChosenCells()
        ' Upper triangular of a 3x3 selection keeps cell (i, j) with j >= i: all of row 1, B and C
        ' of row 2, C of row 3, six of nine cells, listed row by row.
        Choose("ComboBoxGeneralSelect", "Upper triangular", "ButtonGeneralSelect")
        Assert.Equal("$A$1,$B$1,$C$1,$B$2,$C$2,$C$3", F.App.Selection.Address)
        ' The select step replaced the selection with its result, so the full block is chosen
        ' again before the next choice.
        Sheet.Range("A1:C3").Select()
        Choose("ComboBoxGeneralSelect", "Secondary diagonal", "ButtonGeneralSelect")
        ' Secondary diagonal keeps (i, 4 - i) for a 3x3 block: (1,3), (2,2), (3,1).
        Assert.Equal("$C$1,$B$2,$A$3", F.App.Selection.Address)
    End Sub

    <Fact>
    Public Sub CopyAndPasteReshapesToTheCellAskedFor()
        ' The destination is read from an input box, so its answer is queued before the click that
        ' asks for it.
        F.App.InputBoxAnswers.Enqueue("$E$1")
        Choose("ComboBoxGeneralCopyAndPaste", "Transpose", "ButtonGeneralCopyAndPaste")
        ' Read row by row, the first row of the transposed block is A's first column: 1, 4, 10.
        Assert.Equal("1;4;10;2;5;8;3;6;9", Block("E1:G3"))
        ' A 2x3 selection stacked column by column gives 1, 4, then 2, 5, then 3, 6 down one
        ' column.
        Sheet.Range("A1:C2").Select()
        F.App.InputBoxAnswers.Enqueue("$I$1")
        Choose("ComboBoxGeneralCopyAndPaste", "Vertical (column-major order)", "ButtonGeneralCopyAndPaste")
        Assert.Equal("1;4;2;5;3;6", Block("I1:I6"))
    End Sub

    <Fact>
    Public Sub GenerateFillsTheSelection()
        Sheet.Range("E1:G3").Select()
        Choose("ComboBoxGeneralGenerate", "Ones (lower triangular)", "ButtonGeneralGenerate")
        ' Empty cells above the diagonal read as nothing between semicolons.
        Assert.Equal("1;;;1;1;;1;1;1", Block("E1:G3"))
        Sheet.Range("E5:G7").Select()
        Choose("ComboBoxGeneralGenerate", "Random (correlation matrix)", "ButtonGeneralGenerate")
        Dim r = Sheet.Range("E5:G7")
        ' Only a unit diagonal and one symmetric pair are checked, since the off-diagonal values
        ' are random.
        Assert.All({1, 2, 3}, Sub(i) Assert.Equal(1.0, CDbl(r.Cells(i, i).Value2), 9))
        Assert.Equal(CDbl(r.Cells(2, 1).Value2), CDbl(r.Cells(1, 2).Value2))
    End Sub

    <Fact>
    Public Sub CommonOperationsWriteFormulasOrValues()
        ' With no operation chosen, the button opens no form.
        Dim ops = Ctl(Of ComboBox)("ComboBoxGeneralCommonOperations")
        Click("ButtonGeneralCommonOperations")
        Assert.Empty(Application.OpenForms.OfType(Of SAFE.FormGeneralCommonOperations)())
        ops.SelectedItem = "Inverse"
        ' With no first matrix given, the form works on the current selection A1:C3; the formulas
        ' option writes a call to the module's function instead of numbers.
        Run(Opens(Of SAFE.FormGeneralCommonOperations)(Sub() Click("ButtonGeneralCommonOperations")), "OK", "TextBoxRefEditCommonOperationsOutput", "E1", "RadioButtonCommonOperationsFormulas", True)
        Assert.Equal("=sMxInv($A$1:$C$3)", Sheet.Range("E1").Formula)
        ' det A = -9; first row of the inverse = (-3, 6, -3)/-9.
        Assert.Equal("0.333333333;-0.666666667;0.333333333", Block("E1:G1"))
        ops.SelectedItem = "Multiplication"
        ' Multiplication needs a second matrix, here A again; the values option writes plain
        ' numbers, which the HasFormula check confirms.
        Run(Opens(Of SAFE.FormGeneralCommonOperations)(Sub() Click("ButtonGeneralCommonOperations")), "OK", "TextBoxRefEditCommonOperations2", "$A$1:$C$3",
            "TextBoxRefEditCommonOperationsOutput", "E5", "RadioButtonCommonOperationsValues", True)
        ' A*A, first row: 1+8+30, 2+10+24, 3+12+27
        Assert.Equal("39;36;42", Block("E5:G5"))
        Assert.False(CBool(Sheet.Range("E5").HasFormula))
        ' Matrix B left filled; det A = -9 < 0, so A is not positive definite.
        ops.SelectedItem = "Is positive definite?"
        Run(Opens(Of SAFE.FormGeneralCommonOperations)(Sub() Click("ButtonGeneralCommonOperations")), "OK", "TextBoxRefEditCommonOperations2", "$A$1:$C$3",
            "TextBoxRefEditCommonOperationsOutput", "E9", "RadioButtonCommonOperationsFormulas", True)
        Assert.Equal(Of Object)(False, Sheet.Range("E9").Value2)
    End Sub

    ''' <summary>f(x) = x^2 + 3 in C5 with x in A5.</summary>
    Private Sub Formula()
        ' Selecting C5 makes it the output the pane evaluates; x starts at 2, so f = 7, and the
        ' tests check that 2 is put back after each run.
        Sheet.Range("A5").Value2 = 2
        Sheet.Range("C5").Formula = "=A5*A5+3"
        Sheet.Range("C5").Select()
    End Sub

    <Fact>
    Public Sub LevelCurvePlotsTheFormulaOverTheInterval()
        Formula()
        ' With the Chebyshev box cleared, 5 points over [0, 4] fall at 0, 1, 2, 3, 4, as the next
        ' assert shows.
        Dim form = Opens(Of SAFE.FormGeneralSensitivityAnalisys)(Sub() Click("ButtonGeneralRunSensitivityAnalisys"))
        Field(Of CheckBox)(form, "CheckBoxChebyshev").Checked = False
        Run(form, "Run", "TextBoxx", "$A$5", "TextBoxMinimum", "0", "TextBoxMaximum", "4", "TextBoxNumberOfPoints", "5")
        Dim pts = Ctl(Of Chart)("ChartGeneralSensitivityAnalisys").Series(0).Points
        Assert.Equal({0.0, 1, 2, 3, 4}, pts.Select(Function(p) p.XValue))
        Assert.All(pts, Sub(p) Assert.Equal(p.XValue * p.XValue + 3, p.YValues(0), 9))
        ' The sweep changes A5 while it runs and restores it afterwards.
        Assert.Equal(2.0, Sheet.Range("A5").Value2)
        ' Numbers shown with a leading "#" are plotted; empty text (x = 4) is a missing point.
        Sheet.Range("C5").Formula = "=IF(A5>3,"""",A5*A5+3)"
        Sheet.Range("C5").NumberFormat = """#""0"
        Run(Opens(Of SAFE.FormGeneralSensitivityAnalisys)(Sub() Click("ButtonGeneralRunSensitivityAnalisys")), "Run", "TextBoxx", "$A$5", "TextBoxMinimum", "0", "TextBoxMaximum", "4", "TextBoxNumberOfPoints", "5")
        ' The format is reset at once, so only that run sees the "#" display.
        Sheet.Range("C5").NumberFormat = "General"
        pts = Ctl(Of Chart)("ChartGeneralSensitivityAnalisys").Series(0).Points
        Assert.Equal({False, False, False, False, True}, pts.Select(Function(p) p.IsEmpty))
        ' The fourth point is x = 3: 9 + 3 = 12.
        Assert.Equal(12.0, pts(3).YValues(0))
    End Sub

    <Fact>
    Public Sub SensitivityGivesDerivativesAndImpactsOfEachInput()
        Formula()
        Click("ButtonGeneralSensitivityJacobian")
        Dim row = Ctl(Of DataGridView)("DataGridViewGenericJacobian").Rows(0).Cells
        ' At x = 2: +1 gives 12 - 7 = 5; +10% gives 7.84 - 7 = 0.84; f' = 4; f'' = 2.
        Assert.Equal("$A$5", CStr(row(0).Value))
        ' Rounded to two places, because the derivatives are found numerically.
        Assert.Equal({5, 0.84, 4, 2}, {1, 2, 3, 4}.Select(Function(j) Math.Round(CDbl(row(j).Value), 2)))
        Assert.Equal(2.0, Sheet.Range("A5").Value2)
        ' At x = 100 (f = 10003): 201, 2100, 200, 2.
        Sheet.Range("A5").Value2 = 100
        Click("ButtonGeneralSensitivityJacobian")
        row = Ctl(Of DataGridView)("DataGridViewGenericJacobian").Rows(0).Cells
        ' Here +10% moves x to 110: 12103 - 10003 = 2100.
        Assert.Equal({201, 2100, 200, 2}, {1, 2, 3, 4}.Select(Function(j) Math.Round(CDbl(row(j).Value), 2)))
        ' SQRT at x = 0 fails below 0: the input still gets its value back.
        Sheet.Range("A5").Value2 = 0
        Sheet.Range("C5").Formula = "=SQRT(A5)"
        Click("ButtonGeneralSensitivityJacobian")
        Assert.Equal(0.0, Sheet.Range("A5").Value2)
    End Sub

    <Fact>
    Public Sub IntegrateAddsTheIntegralToTheGrid()
        Formula()
        ' 301 points over [0, 3] give a step of 0.01; the newest result is in the grid's last row,
        ' column 4.
        Run(Opens(Of SAFE.FormGeneralIntegral)(Sub() Click("ButtonGeneralIntegral")), "Run", "TextBoxx", "$A$5", "TextBoxMinimum", "0", "TextBoxMaximum", "3", "TextBoxNumberOfPoints", "301")
        Dim grid = Ctl(Of DataGridView)("DataGridViewGeneralIntegral")
        ' Integral of x^2 + 3 over [0, 3] = 9 + 9.
        Assert.Equal(18, CDbl(grid.Rows(grid.Rows.Count - 1).Cells(4).Value), 3)
        ' A result shown with a leading "#" is still a number: over [0, 6], 72 + 18.
        Sheet.Range("C5").NumberFormat = """#""0"
        Run(Opens(Of SAFE.FormGeneralIntegral)(Sub() Click("ButtonGeneralIntegral")), "Run", "TextBoxx", "$A$5", "TextBoxMinimum", "0", "TextBoxMaximum", "6", "TextBoxNumberOfPoints", "301")
        Sheet.Range("C5").NumberFormat = "General"
        ' The same grid gains a row, so the last row is the second integral.
        Assert.Equal(90, CDbl(grid.Rows(grid.Rows.Count - 1).Cells(4).Value), 2)
    End Sub

    <Fact>
    Public Sub PalettesColourTheActiveChartAndTheSelectedCells()
        ' Two series from A's first two columns, 1, 4, 10 and 2, 5, 8; activating the chart object
        ' makes it the chart the palette buttons act on.
        Dim co = Sheet.ChartObjects().Add(200, 10, 300, 200)
        Dim s1 = co.Chart.SeriesCollection().NewSeries(), s2 = co.Chart.SeriesCollection().NewSeries()
        s1.Values = Sheet.Range("A1:A3") : s2.Values = Sheet.Range("B1:B3")
        co.Activate()
        ' With nothing chosen the button does nothing.
        Click("BtnApplyFormat")
        ' Choosing type and name fills the eight colour labels.
        Ctl(Of ComboBox)("ComboBoxPaletteType").SelectedItem = "Sequence"
        Ctl(Of ComboBox)("ComboBoxPaletteName").SelectedItem = "Blues"
        ' Blues, 8 colours: first (247,251,255), last (8,48,107).
        Assert.Equal(Drawing.Color.FromArgb(247, 251, 255), Ctl(Of Label)("LabelColor1").BackColor)
        Assert.Equal(Drawing.Color.FromArgb(8, 48, 107), Ctl(Of Label)("LabelColor8").BackColor)
        ' With two series, the first takes the palette's first colour and the second its last.
        Choose("ComboBoxApplyFormat", "All chart series", "BtnApplyFormat")
        Assert.Equal(RGB(247, 251, 255), s1.Format.Line.ForeColor.RGB)
        Assert.Equal(RGB(8, 48, 107), s2.Format.Fill.ForeColor.RGB)
        ' The selected series B1:B3 = 2, 5, 8, uniform over 50 shades: 8 takes the last.
        s2.Select()
        Choose("ComboBoxApplyFormat", "Selected chart series (uniform)", "BtnApplyFormat")
        Assert.Equal(RGB(8, 48, 107), s2.Points(3).Format.Fill.ForeColor.RGB)
        ' The gray button sets the active chart's plot area to (230, 230, 230).
        Click("ButtonGeneralGraphGray")
        Assert.Equal(RGB(230, 230, 230), co.Chart.PlotArea.Format.Fill.ForeColor.RGB)
        ' A's smallest value, 1 in A1, takes the first colour; its largest, 10 in A3, takes the
        ' last.
        Sheet.Range("A1:C3").Select()
        Choose("ComboBoxApplyFormat", "Selected cells (uniform)", "BtnApplyFormat")
        Assert.Equal(RGB(247, 251, 255), Sheet.Range("A1").Interior.Color)
        Assert.Equal(RGB(8, 48, 107), Sheet.Range("A3").Interior.Color)
        ' Cells that all hold one value take the first colour.
        Sheet.Range("H1:H2").Value = 7
        Sheet.Range("H1:H2").Select()
        Choose("ComboBoxApplyFormat", "Selected cells (uniform)", "BtnApplyFormat")
        Assert.Equal(RGB(247, 251, 255), Sheet.Range("H2").Interior.Color)
    End Sub

    <Fact>
    Public Sub ZoomCopiesTheChartToTheSheetAndItsValuesToAGrid()
        Formula()
        ' Only x is given, so the rest of the form keeps its own entries.
        Run(Opens(Of SAFE.FormGeneralSensitivityAnalisys)(Sub() Click("ButtonGeneralRunSensitivityAnalisys")), "Run", "TextBoxx", "$A$5")
        Dim src = Ctl(Of Chart)("ChartGeneralSensitivityAnalisys")
        ' The double-click handlers then title Form.ActiveForm, which stays Nothing without a window manager.
        Dim z = Opens(Of SAFE.FormChartZoom)(Sub() GetType(SAFE.SAFETaskPane).GetMethod("ChartTaskPaneDoubleClickZoom", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Pane, {src}))
        Dim zoomed = Field(Of Chart)(z, "ChartZoom")
        Assert.Equal(src.Series(0).Points.Select(Function(p) p.YValues(0)), zoomed.Series(0).Points.Select(Function(p) p.YValues(0)))
        Run(z, "Set titles", "TextBoxTitle", "f(x)")
        Assert.Equal("f(x)", zoomed.Titles(0).Text)
        ' Any pending cut or copy mode is cleared before the chart is copied.
        F.App.CutCopyMode = False
        Press(z, "Copy to sheet")
        ' The pasted chart must be the sheet's only shape.
        Assert.Equal(1, Sheet.Shapes.Count)
        Dim g = Opens(Of SAFE.FormDataGridView)(Sub() Press(z, "Values to grid"))
        Dim grid = Field(Of DataGridView)(g, "FormDataGridView_DataGrid")
        ' The grid holds one row per plotted point, x in column 0 and y in column 1.
        Assert.Equal(src.Series(0).Points.Count, grid.Rows.Count)
        Assert.Equal(src.Series(0).Points(0).XValue, CDbl(grid.Rows(0).Cells(0).Value))
        Assert.Equal(src.Series(0).Points(0).YValues(0), CDbl(grid.Rows(0).Cells(1).Value))
    End Sub
End Class
