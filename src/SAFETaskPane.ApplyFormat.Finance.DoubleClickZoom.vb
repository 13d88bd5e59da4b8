' Handles the task pane's format button, its finance buttons and double-clicks on its charts and
' grids. The format button passes the chosen mode, palette type and palette name to AddinModule
' formatting routines, and each finance button opens a form through AddinModule. A double-click
' copies the chart or grid into a new zoom form and shows it. The handler then sets a title on
' Form.ActiveForm, so each zoom helper calls Show as its last step. Titles are built from shared
' globals such as GlobalSimTabPaneRangeSource and the econometrics series codes set elsewhere in
' the class.
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms
Imports System.Linq

Partial Public Class SAFETaskPane
    Inherits AddinExpress.XL.ADXExcelTaskPane

#Region "Taskpane Formatting"
    ''' <summary>
    ''' Maps the combo box text to a colouring mode ("uniform", "centered uniform" or "centered
    ''' standard normal") and to a target (all chart series, selected series or selected cells).
    ''' Every AddinModule call is wrapped in its own Try with an empty Catch, so any failure is
    ''' silently ignored. That includes an empty palette type or palette name combo, where
    ''' SelectedItem.ToString throws before the call is made.
    ''' </summary>
    Private Sub BtnApplyFormat_Click(sender As Object, e As EventArgs) Handles BtnApplyFormat.Click
        ' CStr of a missing selection yields Nothing, so the IsNothing test below skips formatting
        ' when no item is chosen.
        Dim TxtSelection As String = CStr(ComboBoxApplyFormat.SelectedItem)
        Dim uniform As String = Nothing

        If Not IsNothing(TxtSelection) Then
            Select Case TxtSelection
                Case "All chart series"
                    ' Markers and lines are formatted in separate Try blocks, so a failure while
                    ' colouring markers still lets the line colours be applied.
                    Try
                        AddinModule.cFormatGraphAllSeriesMarkersColors(ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try
                    Try
                        AddinModule.cFormatGraphAllSeriesLineColors(ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

                ' The three selected-series cases differ only in the mode string; all of them
                ' recolour markers only, not lines.
                Case "Selected chart series (uniform)"
                    uniform = "uniform"
                    Try
                        AddinModule.cFormatGraphSerieMarkersColors(uniform, ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

                Case "Selected chart series (centered uniform)"
                    uniform = "centered uniform"
                    Try
                        AddinModule.cFormatGraphSerieMarkersColors(uniform, ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

                Case "Selected chart series (centered standard normal)"
                    uniform = "centered standard normal"
                    Try
                        AddinModule.cFormatGraphSerieMarkersColors(uniform, ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

                ' The selected-cells cases mirror the series cases and send the same mode strings
                ' to cFormatSelectedCells.
                Case "Selected cells (uniform)"
                    uniform = "uniform"
                    Try
                        AddinModule.cFormatSelectedCells(uniform, ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

                Case "Selected cells (centered uniform)"
                    uniform = "centered uniform"
                    Try
                        AddinModule.cFormatSelectedCells(uniform, ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

                Case "Selected cells (centered standard normal)"
                    uniform = "centered standard normal"
                    Try
                        AddinModule.cFormatSelectedCells(uniform, ComboBoxPaletteType.SelectedItem.ToString, ComboBoxPaletteName.SelectedItem.ToString)
                    Catch ex As Exception
                    End Try

            End Select
        End If

        ' Try to release the focus from the Button control (even if the Button is disabled!)
        Try
            ' Moving focus to a picture box takes it off the button; if the first Select throws,
            ' the Catch makes one more attempt.
            PictureBox5.Select()
        Catch ex As Exception
            PictureBox5.Select()
        End Try

    End Sub

#End Region

#Region "YahooFinanceAPI"

    ''' <summary>
    ''' Each finance button follows the same pattern: open the form through AddinModule, then select
    ''' PictureBox3 so the button does not keep focus.
    ''' </summary>
    Private Sub ButtonYahoo_Click(sender As Object, e As EventArgs) Handles ButtonYahoo.Click
        AddinModule.cShowFormYahoo()
        PictureBox3.Select()

    End Sub


    Private Sub ButtonYahoo_ButtonFinanceRealTimeQuotes(sender As Object, e As EventArgs) Handles ButtonFinanceRealTimeQuotes.Click
        AddinModule.cShowFormYahooRTD()
        PictureBox3.Select()

    End Sub

#End Region

#Region "Markowitz"

    Private Sub ButtonMarkowitz_Click(sender As Object, e As EventArgs) Handles ButtonMarkowitz.Click
        AddinModule.cShowFormMarkowitzFrontier()
        PictureBox3.Select()

    End Sub

#End Region

#Region "Black Litterman"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonBL.Click
        AddinModule.cShowFormBlackLittermanFrontier()
        PictureBox3.Select()

    End Sub

#End Region

#Region "CVaR"

    Private Sub ButtonCVaR_Click(sender As Object, e As EventArgs) Handles ButtonCVaR.Click
        AddinModule.cShowFormCVaRFrontier()
        PictureBox3.Select()

    End Sub

#End Region

#Region "Cells taskpane zoom"

    ''' <summary>
    ''' Copies the fixed econometrics line chart to the clipboard through AddinModule, rather than
    ''' any chart passed in.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs)
        Dim srcChart As DataVisualization.Charting.Chart = ChartEconometricsLine
        AddinModule.cCopyActiveChartToClipboard(srcChart)

    End Sub

    ''' <summary>
    ''' Does the same work as ChartTaskPaneDoubleClickZoom, but always uses ChartEconometricsLine
    ''' and does not round the X axis values.
    ''' </summary>
    Private Sub ButtonTesteZoom_Click(sender As Object, e As EventArgs)
        Dim srcChart = ChartEconometricsLine
        Dim ChartForm1 As New FormChartZoom
        Dim newSize As SizeF
        Dim Hfactor As Single
        Dim Wfactor As Single
        Dim destChart = ChartForm1.ChartZoom
        Dim Height As Single
        Dim Width As Single

        Dim ms As New System.IO.MemoryStream

        'Serialize the source chart to the stream
        srcChart.Serializer.Save(ms)

        'Deserialize to the destination chart
        destChart.Serializer.Load(ms)

        'Adjust new Size
        Height = srcChart.Size.Height
        Width = srcChart.Size.Width

        ' The factors scale the copy to about 653.6 by 402. For a 400 by 300 source, Wfactor is
        ' 1.634 and Hfactor is 1.34.
        Hfactor = 402 / Height
        Wfactor = 653.6 / Width

        newSize = New SizeF(Wfactor, Hfactor)

        destChart.Scale(newSize)

        ChartForm1.Show()

    End Sub

    ''' <summary>
    ''' Copies any chart by saving it to a memory stream with its Serializer and loading that stream
    ''' into the zoom form's chart. The copy is then rescaled to a fixed target size, and the form
    ''' is shown.
    ''' </summary>
    Private Sub ChartTaskPaneDoubleClickZoom(ByVal Graph As DataVisualization.Charting.Chart)
        Dim srcChart = Graph
        Dim ChartForm1 As New FormChartZoom
        Dim newSize As SizeF
        Dim Hfactor As Single
        Dim Wfactor As Single

        Dim destChart = ChartForm1.ChartZoom
        Dim ms As New System.IO.MemoryStream

        'Serialize the source chart to the stream
        srcChart.Serializer.Save(ms)

        'Deserialize to the destination chart
        destChart.Serializer.Load(ms)

        'Adjust new Size
        Dim Height As Single = srcChart.Size.Height
        Dim Width As Single = srcChart.Size.Width

        Hfactor = 402 / Height
        Wfactor = 653.6 / Width

        ' SizeF takes width first, so the width factor goes first even though the height factor is
        ' computed first.
        newSize = New SizeF(Wfactor, Hfactor)

        destChart.Scale(newSize)
        ' This assumes the loaded chart has at least one chart area. Rounding the X axis keeps the
        ' enlarged axis labels on round values.
        destChart.ChartAreas(0).AxisX.RoundAxisValues()

        ' Show comes last, so the zoom form is the one callers find through Form.ActiveForm when
        ' they set the title.
        ChartForm1.Show()

    End Sub

    ''' <summary>
    ''' Copies header texts and cell values into a new FormDataGridView grid, one source row at a
    ''' time. If any step throws, the method exits quietly and no form is shown.
    ''' </summary>
    Private Sub DataGridTaskPaneDoubleClickZoom(ByVal DataGridTaskPane As DataGridView)
        Try

            Dim DataGridViewZoomForm As New FormDataGridView
            Dim DataGridViewZoom = DataGridViewZoomForm.FormDataGridView_DataGrid

            Dim j As Integer
            Dim Columns As Integer = DataGridTaskPane.Columns.Count
            DataGridViewZoom.ColumnCount = Columns

            ' A single buffer sized to the column count is refilled for every source row, and
            ' Rows.Add builds each new row's cells from its current contents.
            Dim row(Columns - 1) As Object
            For j = 0 To Columns - 1
                DataGridViewZoom.Columns(j).HeaderText = DataGridTaskPane.Columns(j).HeaderText
            Next

            Dim i As Integer

            For Each DataRow As DataGridViewRow In DataGridTaskPane.Rows
                For i = 0 To Columns - 1
                    row(i) = DataRow.Cells(i).Value
                Next

                DataGridViewZoom.Rows.Add(row)
            Next

            DataGridViewZoomForm.Show()
            Exit Sub

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

#End Region

#Region "Form Sensitivity Analysis"


    ''' <summary>
    ''' Zooms the grid, then titles whatever form is active once the zoom form has been shown.
    ''' </summary>
    Private Sub DataGridViewGenericJacobian_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewGenericJacobian.DoubleClick

        Dim DataGridTaskPane As DataGridView = CType(sender, DataGridView)

        DataGridTaskPaneDoubleClickZoom(DataGridTaskPane)

        Dim frm As Form = Form.ActiveForm
        frm.Text = "Sensitivity analysis table"

    End Sub

    Private Sub DataGridViewGeneralIntegral_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewGeneralIntegral.DoubleClick

        Dim DataGridTaskPane As DataGridView = CType(sender, DataGridView)

        DataGridTaskPaneDoubleClickZoom(DataGridTaskPane)

        Dim frm As Form = Form.ActiveForm
        frm.Text = "Numerical integration"

    End Sub

#End Region

#Region "Form Simulation Summary"

    ''' <summary>
    ''' Works like DataGridTaskPaneDoubleClickZoom, but copies column Name instead of HeaderText. It
    ''' also shades alternate rows light gray and sizes columns to fit every cell. The title comes
    ''' from the simulation source range.
    ''' </summary>
    Private Sub DataGridViewSimulationsSummary_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewSimulationsSummary.DoubleClick

        Dim DataGridView As DataGridView = CType(sender, DataGridView)

        Try

            Dim DataGridViewZoomForm As New FormDataGridView
            Dim DataGridViewZoom = DataGridViewZoomForm.FormDataGridView_DataGrid

            Dim i As Integer
            Dim Columns As Integer = DataGridView.Columns.Count
            DataGridViewZoom.ColumnCount = Columns

            Dim row(Columns - 1) As Object
            For i = 0 To Columns - 1
                DataGridViewZoom.Columns(i).Name = DataGridView.Columns(i).Name
            Next

            Dim ii As Integer

            For Each DataRow As DataGridViewRow In DataGridView.Rows
                For ii = 0 To Columns - 1
                    row(ii) = DataRow.Cells(ii).Value
                Next

                DataGridViewZoom.Rows.Add(row)
            Next

            DataGridViewZoom.AlternatingRowsDefaultCellStyle.BackColor = Color.LightGray
            DataGridViewZoom.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

            ' For a String, = Nothing is also true for an empty string, so both cases call
            ' cSetSimTabPaneRangeSource(1, 1, 1) before the title is built.
            If GlobalSimTabPaneRangeSource = Nothing Then AddinModule.cSetSimTabPaneRangeSource(1, 1, 1)

            ' Removing "$" turns an absolute address such as "$A$1:$B$10" into "A1:B10" in the
            ' title.
            DataGridViewZoomForm.Text = "Summary: " & GlobalSimTabPaneRangeSource.Replace("$", "")
            DataGridViewZoomForm.Show()

            Exit Sub

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as the sensitivity handlers: zoom through the shared helper, then retitle the
    ''' active form.
    ''' </summary>
    Private Sub DataGridViewEconometricModelComparison_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewEconometricModelComparison.DoubleClick

        Dim DataGridTaskPane As DataGridView = CType(sender, DataGridView)

        DataGridTaskPaneDoubleClickZoom(DataGridTaskPane)

        Dim frm As Form = Form.ActiveForm
        frm.Text = "Model comparison table"

    End Sub

    Private Sub DataGridViewEconometricsSummary_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewEconometricsSummary.DoubleClick

        Dim DataGridTaskPane As DataGridView = CType(sender, DataGridView)

        DataGridTaskPaneDoubleClickZoom(DataGridTaskPane)

        Dim frm As Form = Form.ActiveForm
        frm.Text = "Summary table: actual, predicted and residuals"

    End Sub

    ''' <summary>
    ''' Copies the model table the same way as the simulation summary, then hides borders and both
    ''' header kinds, so the zoom shows only the cell text laid out as a report.
    ''' </summary>
    Private Sub DataGridViewEconometricsModelTable_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewEconometricsModelTable.DoubleClick

        Dim DataGridView_ As DataGridView = CType(sender, DataGridView)

        Try

            Dim DataGridViewZoomForm_ As New FormDataGridView
            Dim DataGridViewZoom_ = DataGridViewZoomForm_.FormDataGridView_DataGrid

            Dim i As Integer
            Dim Columns As Integer = DataGridView_.Columns.Count
            DataGridViewZoom_.ColumnCount = Columns

            Dim row(Columns - 1) As Object
            For i = 0 To Columns - 1
                DataGridViewZoom_.Columns(i).Name = DataGridView_.Columns(i).Name
            Next

            Dim ii As Integer

            For Each DataRow As DataGridViewRow In DataGridView_.Rows
                For ii = 0 To Columns - 1
                    row(ii) = DataRow.Cells(ii).Value
                Next

                DataGridViewZoom_.Rows.Add(row)
            Next

            DataGridViewZoom_.CellBorderStyle = DataGridViewCellBorderStyle.None
            DataGridViewZoom_.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            DataGridViewZoom_.ColumnHeadersVisible = False
            DataGridViewZoom_.RowHeadersVisible = False


            DataGridViewZoomForm_.Text = "Model estimation"
            DataGridViewZoomForm_.Show()

            Exit Sub

        Catch ex As Exception
            Exit Sub
        End Try

    End Sub
#End Region


#Region "Form Econometrics"
    ''' <summary>
    ''' Turns a series code into a title suffix. For example, "yi" gives ": actual (in-sample)", so
    ''' the line chart title becomes "Series: actual (in-sample)". An unknown code leaves output as
    ''' Nothing, which adds nothing when concatenated, so the title is just the prefix.
    ''' </summary>
    Private Function EconometricsSelectedSeries(input As String)
        Dim output As String = Nothing

        Select Case input
            Case "yi+yo+pi+po"
                output = ": actual vs. predicted"
            Case "yi"
                output = ": actual (in-sample)"
            Case "yo"
                output = ": actual (out-of-sample)"
            Case "pi"
                output = ": predicted (in-sample)"
            Case "po"
                output = ": predicted (out-of-sample)"
            Case "ei"
                output = ": residuals (in-sample)"
            Case "eo"
                output = ": residuals (out-of-sample)"
        End Select

        Return output

    End Function


    ''' <summary>
    ''' Each econometrics chart handler zooms the sender, then builds the title from a fixed prefix
    ''' and the suffix for its own global series code.
    ''' </summary>
    Private Sub ChartEconometrics1_DoubleClick(sender As Object, e As EventArgs) Handles ChartEconometricsLine.DoubleClick

        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)

        Dim frm As Form = Form.ActiveForm

        frm.Text = "Series" & EconometricsSelectedSeries(globalEconometricsSeriesToPlot_LineChart)
    End Sub

    Private Sub ChartEconometrics2_DoubleClick(sender As Object, e As EventArgs) Handles ChartEconometricsHistogram.DoubleClick

        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)

        Dim frm As Form = Form.ActiveForm

        frm.Text = "Empirical density plot" & EconometricsSelectedSeries(globalEconometricsSeriesToPlot_Histogram)
    End Sub

    Private Sub ChartEconometrics3_DoubleClick(sender As Object, e As EventArgs) Handles ChartEconometricsCorrelogram.DoubleClick

        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)

        Dim frm As Form = Form.ActiveForm

        frm.Text = "Correlogram" & EconometricsSelectedSeries(globalEconometricsSeriesToPlot_Correlogram)
    End Sub

    Private Sub ChartEcometricsBoxPlot_DoubleClick(sender As Object, e As EventArgs) Handles ChartEconometricsBoxPlot.DoubleClick


        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)

        Dim frm As Form = Form.ActiveForm

        ' Also appends the season length and first value from the globals. With values 12 and 1,
        ' the suffix reads ": lenght= 12,first=1".
        frm.Text = "Seasonality" & EconometricsSelectedSeries(globalEconometricsSeriesToPlot_BoxPlot) & ": lenght= " & globalEconometricsBoxPlotSeasonLenght & ",first=" & globalEconometricsBoxPlotSeasonFirstValue

    End Sub

#End Region

#Region "Form Simulation histogram and scatter plots"

    ''' <summary>
    ''' The simulation chart handlers differ only in the title prefix (histogram, scatter plot or
    ''' running average). Each reuses the range-source fallback and the "$" stripping from the
    ''' simulation summary.
    ''' </summary>
    Private Sub ChartSimulations1_DoubleClick(sender As Object, e As EventArgs) Handles ChartSimulations1.DoubleClick

        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)

        Dim frm As Form = Form.ActiveForm

        If GlobalSimTabPaneRangeSource = Nothing Then AddinModule.cSetSimTabPaneRangeSource(1, 1, 1)
        frm.Text = "Histogram: " & GlobalSimTabPaneRangeSource.Replace("$", "")

    End Sub

    Private Sub ChartSimulations2_DoubleClick(sender As Object, e As EventArgs) Handles ChartSimulations2.DoubleClick


        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)

        Dim frm As Form = Form.ActiveForm

        If GlobalSimTabPaneRangeSource = Nothing Then AddinModule.cSetSimTabPaneRangeSource(1, 1, 1)
        frm.Text = "Scatter plot: " & GlobalSimTabPaneRangeSource.Replace("$", "")

    End Sub

    Private Sub ChartSimulations3_DoubleClick(sender As Object, e As EventArgs) Handles ChartSimulations3.DoubleClick


        Dim Graph As DataVisualization.Charting.Chart = CType(sender, DataVisualization.Charting.Chart)

        ChartTaskPaneDoubleClickZoom(Graph)


        Dim frm As Form = Form.ActiveForm

        ' The same fallback as above makes sure there is a range text to strip before the
        ' running-average title is set.
        If GlobalSimTabPaneRangeSource = Nothing Then AddinModule.cSetSimTabPaneRangeSource(1, 1, 1)
        frm.Text = "Running average: " & GlobalSimTabPaneRangeSource.Replace("$", "")
    End Sub

#End Region


End Class
