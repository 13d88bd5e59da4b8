' Draws simulation results onto Windows Forms charts, fills a summary grid and resolves tree-node
' and cell references for the simulations pane. The plot and summary methods share one pattern:
' use the caller's SampleData if given, otherwise fetch it from XLLContainer by simulation, row
' and column. They then rebuild the chart from scratch with a single area named "AREA" and apply
' the same grey background and white grid styling. The summary, histogram and tooltip helpers hand
' the work to XLLContainer and only reshape or display its results.
Option Explicit On

Imports System
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.Linq
Imports Microsoft.Office.Interop.PowerPoint
Imports System.Array
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports MSAvatarApp
Imports AddinExpress.XL
Imports System.Windows.Threading
Imports Extreme.Numerics
Imports Extreme.Statistics

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


#Region " cPlot"


    ''' <summary>
    ''' Plots each sample of one simulated cell as a point, with x running from 1 to the number of
    ''' samples and y the sampled value from column 0 of the data. Any series and areas already on
    ''' the chart are removed first.
    ''' </summary>
    Public Sub cPlotRunSimulationsSamplePoints(ByVal Graph As DataVisualization.Charting.Chart, ByVal SimNumber As Int32, ByVal RowNumber As Int32, ByVal ColNumber As Int32, ByVal SampleSize As Integer, Optional ByVal SampleData(,) As Double = Nothing)

        Dim PointColor As Color
        Dim SampleData2(,) As Double = Nothing
        Dim DataSize As Integer = 0
        Dim ChartArea1 As DataVisualization.Charting.ChartArea
        Dim GraphSeries1 As DataVisualization.Charting.Series
        Dim i As Integer

        Try

            ' Any exception from this first fetch is discarded. The branches below decide which
            ' data is actually plotted and whether a fetch failure reaches the caller.
            SampleData2 = XLLContainer.sGetSimulationDataSelectedElement(SimNumber, RowNumber, ColNumber)

            DataSize = UBound(SampleData2, 1)

        Catch ex As Exception

        End Try

        If IsNothing(SampleData) = True Then
            Try

                SampleData2 = XLLContainer.sGetSimulationDataSelectedElement(SimNumber, RowNumber, ColNumber)

                DataSize = UBound(SampleData2, 1)

            Catch ex As Exception
                Throw
            End Try


        End If
        ' Caller-supplied data takes precedence. In that case the fetched array is replaced and no
        ' second fetch is made.
        If IsNothing(SampleData) = False Then
            SampleData2 = SampleData

            DataSize = UBound(SampleData2, 1)
        End If

        Graph.ChartAreas.Clear()
        Graph.Series.Clear()
        ChartArea1 = New System.Windows.Forms.DataVisualization.Charting.ChartArea("AREA")
        Graph.ChartAreas.Add(ChartArea1)


        GraphSeries1 = New Windows.Forms.DataVisualization.Charting.Series
        GraphSeries1.ChartType = DataVisualization.Charting.SeriesChartType.Point
        GraphSeries1.ChartArea = "AREA"
        Graph.Series.Add(GraphSeries1)
        Graph.Series(0).IsVisibleInLegend = False
        ' DataSize is the upper bound, not the count, so the loop covers every row. X is shifted
        ' by one so that the first sample plots at x = 1.
        For i = 0 To DataSize
            Dim LoopNumber As Double = i + 1
            Dim LoopData As Double = CDbl(SampleData2(i, 0))
            GraphSeries1.Points.AddXY(LoopNumber, LoopData)
        Next


        ' Marker opacity falls as the sample grows so that dense clouds stay readable. For
        ' example, DataSize 999 gives log10 ≈ 3.0, rounding to 3, so alpha = 255 − 90 = 165;
        ' DataSize 9 gives alpha 225.
        Dim transparency As Integer = 255 - System.Math.Round(System.Math.Log10(System.Math.Max(DataSize, 1)), 0) * 30
        Graph.Series(0).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
        Graph.Series(0).MarkerColor = Color.FromArgb(transparency, 0, 0, 0)
        Graph.Series(0).MarkerBorderColor = PointColor
        Graph.Series(0).MarkerSize = 2

        Graph.ChartAreas(0).AxisY.IsStartedFromZero = False
        Graph.ChartAreas(0).AxisX.IsStartedFromZero = True
        ' The x axis is fixed to the requested sample size rather than the data length, so a
        ' shorter sample leaves empty space on the right.
        Graph.ChartAreas(0).AxisX.Maximum = SampleSize
        Graph.ChartAreas(0).AxisX.RoundAxisValues()


        Graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)
        Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
        Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1

        Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
        Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6
    End Sub


    ''' <summary>
    ''' Plots the cumulative mean of one simulated cell's samples as a black line, showing how the
    ''' estimate settles as samples accumulate.
    ''' </summary>
    Public Sub cPlotRunSimulationsSampleRunningAverage(ByVal Graph As DataVisualization.Charting.Chart, ByVal SimNumber As Int32, ByVal RowNumber As Int32, ByVal ColNumber As Int32, ByVal SampleSize As Integer, Optional ByVal SampleData(,) As Double = Nothing)

        Dim LineColor As Color
        Dim SampleData2(,) As Double = Nothing
        Dim AverageData2(,) As Double = Nothing
        Dim DataSize As Integer = 0
        Dim T As Integer
        Dim sum As Double = 0.0
        Dim ChartArea1 As DataVisualization.Charting.ChartArea
        Dim GraphSeries1 As DataVisualization.Charting.Series


        If IsNothing(SampleData) = True Then
            Try

                SampleData2 = XLLContainer.sGetSimulationDataSelectedElement(SimNumber, RowNumber, ColNumber)

                DataSize = UBound(SampleData2, 1)

            Catch ex As Exception
                Throw
            End Try


        End If
        If IsNothing(SampleData) = False Then
            SampleData2 = SampleData

            DataSize = UBound(SampleData2, 1)
        End If


        ' Holds the running mean for each position. With values 2, 4 and 9, the loop below yields
        ' 2, 3 and 5, because each entry is the sum so far divided by T + 1.
        ReDim AverageData2(DataSize, 0)

        For T = 0 To DataSize

            sum = sum + SampleData2(T, 0)

            AverageData2(T, 0) = sum / (T + 1)

        Next


        Graph.ChartAreas.Clear()
        Graph.Series.Clear()
        ChartArea1 = New System.Windows.Forms.DataVisualization.Charting.ChartArea("AREA")
        Graph.ChartAreas.Add(ChartArea1)


        GraphSeries1 = New Windows.Forms.DataVisualization.Charting.Series
        GraphSeries1.ChartType = DataVisualization.Charting.SeriesChartType.Line
        GraphSeries1.ChartArea = "AREA"
        Graph.Series.Add(GraphSeries1)
        Graph.Series(0).IsVisibleInLegend = False
        For T = 0 To DataSize
            Dim LoopNumber As Double = T + 1
            Dim LoopData As Double = AverageData2(T, 0)
            GraphSeries1.Points.AddXY(LoopNumber, LoopData)
        Next

        Graph.Series(0).Color = Color.Black

        Graph.ChartAreas(0).AxisY.IsStartedFromZero = False
        Graph.ChartAreas(0).AxisX.IsStartedFromZero = True
        ' Same fixed x-axis range as the point plot, so the two charts line up when shown for the
        ' same sample size.
        Graph.ChartAreas(0).AxisX.Maximum = SampleSize
        Graph.ChartAreas(0).AxisX.RoundAxisValues()

        Graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)
        Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
        Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1

        Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
        Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6

    End Sub
    ''' <summary>
    ''' Plots a whole row or column of a simulation: every sample as a point, the mean as a blue
    ''' line and a grey band from the 5th to the 95th percentile. The data's second dimension
    ''' supplies the x positions and its first dimension supplies the samples.
    ''' </summary>
    Public Sub cPlotRunSimulationsSeries(ByVal Graph As DataVisualization.Charting.Chart, ByVal SimNumber As Int32, ByVal RowOrColNumber As Int32, ByVal ByCol As Boolean)
        Dim PointColor As Color
        Dim SampleData2(,) As Double = Nothing
        Dim RowData() As Double
        Dim RowMean As Double
        Dim RowPercentile5 As Double
        Dim RowPercentile95 As Double
        Dim DataSizeRow As Integer = 0
        Dim DataSizeCol As Integer = 0
        Dim ChartArea1 As DataVisualization.Charting.ChartArea
        Dim GraphSeries1 As DataVisualization.Charting.Series
        Dim GraphSeries2 As DataVisualization.Charting.Series
        Dim GraphSeries3 As DataVisualization.Charting.Series

        Try

            ' ByCol only selects which retrieval call is used. Both shapes are then read the same
            ' way, with samples down dimension 1 and positions across dimension 2.
            If ByCol = False Then SampleData2 = XLLContainer.sGetSimulationDataSelectedRow(SimNumber, RowOrColNumber)
            If ByCol = True Then SampleData2 = XLLContainer.sGetSimulationDataSelectedCol(SimNumber, RowOrColNumber)

            DataSizeRow = UBound(SampleData2, 1)
            DataSizeCol = UBound(SampleData2, 2)

        Catch ex As Exception
            Throw
        End Try


        Graph.ChartAreas.Clear()
        Graph.Series.Clear()
        ChartArea1 = New System.Windows.Forms.DataVisualization.Charting.ChartArea("AREA")
        Graph.ChartAreas.Add(ChartArea1)


        GraphSeries1 = New Windows.Forms.DataVisualization.Charting.Series
        GraphSeries1.ChartType = DataVisualization.Charting.SeriesChartType.SplineRange
        GraphSeries1.ChartArea = "AREA"
        Graph.Series.Add(GraphSeries1)
        Graph.Series(0).IsVisibleInLegend = False

        GraphSeries2 = New Windows.Forms.DataVisualization.Charting.Series
        GraphSeries2.ChartType = DataVisualization.Charting.SeriesChartType.Line
        GraphSeries2.ChartArea = "AREA"
        Graph.Series.Add(GraphSeries2)
        Graph.Series(1).IsVisibleInLegend = False

        GraphSeries3 = New Windows.Forms.DataVisualization.Charting.Series
        GraphSeries3.ChartType = DataVisualization.Charting.SeriesChartType.Point
        GraphSeries3.ChartArea = "AREA"
        Graph.Series.Add(GraphSeries3)
        Graph.Series(2).IsVisibleInLegend = False
        ' One buffer sized to the sample count is reused for every position. Each inner loop
        ' overwrites it completely before the mean and percentiles are taken.
        ReDim RowData(DataSizeRow)
        ' X is i + 1, so position 0 of the data plots at x = 1.
        For i As Integer = 0 To DataSizeCol
            Dim LoopNumber As Double = i + 1

            For j As Integer = 0 To DataSizeRow

                RowData(j) = SampleData2(j, i)

                GraphSeries3.Points.AddXY(LoopNumber, RowData(j))

            Next

            ' The mean and both percentiles are computed from the same buffer, so all three
            ' describe the same position.
            RowMean = Linq.Enumerable.Average(RowData)

            GraphSeries2.Points.AddXY(LoopNumber, RowMean)


            RowPercentile95 = Stats.Percentile(RowData, 95)
            RowPercentile5 = Stats.Percentile(RowData, 5)


            ' A range point takes a low and a high y value, so the band spans from the 5th
            ' percentile up to the 95th.
            GraphSeries1.Points.AddXY(LoopNumber, RowPercentile5, RowPercentile95)
        Next


        ' Uses the same opacity rule as the sample point plot, based on the sample upper bound per
        ' position.
        Dim transparency As Integer = 255 - System.Math.Round(System.Math.Log10(System.Math.Max(DataSizeRow, 1)), 0) * 30
        Graph.Series(2).MarkerStyle = DataVisualization.Charting.MarkerStyle.Circle
        Graph.Series(2).MarkerColor = Color.FromArgb(transparency, 0, 0, 0)
        Graph.Series(2).MarkerBorderColor = PointColor
        Graph.Series(2).MarkerSize = 2

        Graph.Series(1).Color = Color.Blue
        Graph.Series(0).Color = Color.FromArgb(255, 197, 197, 197)

        Graph.ChartAreas(0).AxisY.IsStartedFromZero = False
        Graph.ChartAreas(0).AxisX.IsStartedFromZero = True

        Graph.ChartAreas(0).AxisX.RoundAxisValues()

        Graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)
        Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
        Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1

        Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
        Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6
    End Sub

#End Region

#Region " cPrint"
    ''' <summary>
    ''' Fills a grid with the statistics XLLContainer returns for one cell's samples. The grid needs
    ''' columns named "Statistic" and "Value". Rows are addressed by X, so the written rows match
    ''' the added ones only when the grid starts with no rows.
    ''' </summary>
    Public Sub cPrintRunSimulationsSummary(ByVal DataGrid As DataGridView, ByVal SimNumber As Int32, ByVal RowNumber As Int32, ByVal ColNumber As Int32, ByVal SampleSize As Integer, Optional ByVal SampleData(,) As Double = Nothing)

        Dim SampleData2(,) As Double = Nothing
        Dim AverageData2(,) As Double = Nothing
        Dim DataSize As Integer = 0
        Dim sum As Double = 0.0


        If IsNothing(SampleData) = True Then
            Try

                SampleData2 = XLLContainer.sGetSimulationDataSelectedElement(SimNumber, RowNumber, ColNumber)

                DataSize = UBound(SampleData2, 1)

            Catch ex As Exception
                Throw
            End Try

        End If

        If IsNothing(SampleData) = False Then
            SampleData2 = SampleData

            DataSize = UBound(SampleData2, 1)
        End If

        Dim X As Integer = 0
        Dim SummaryArray(,) As Object = Nothing
        Dim SummarySize As Integer
        Dim dou As Double

        ' The samples are converted to an object array before summarising. Each result row holds a
        ' label in column 0 and a value in column 1.
        SummaryArray = XLLContainer.sSummary(SAFEExtreme.xFromDouble2dToObject2d(SampleData2))

        SummarySize = UBound(SummaryArray, 1)

        dou = 0
        For X = 0 To SummarySize
            DataGrid.Rows.Add()
            DataGrid.Rows(X).Cells("Statistic").Value = SummaryArray(X, 0)
            Try
                ' If column 1 cannot be converted to Double, the exception is swallowed and that
                ' row keeps its label with an empty value. Values that do convert are written with
                ' invariant culture, so the decimal separator is always a dot.
                dou = SummaryArray(X, 1)
                DataGrid.Rows(X).Cells("Value").Value = dou.ToString(CultureInfo.InvariantCulture)

            Catch ex As Exception

            End Try

        Next

    End Sub

#End Region


    ''' <summary>
    ''' Stores in a global the relative A1 address of one cell inside a simulation's source range.
    ''' Any failure is swallowed, leaving the global unchanged.
    ''' </summary>
    Public Sub cSetSimTabPaneRangeSource(ByVal SimNumber As Integer, ByVal RowNumber As Integer, ByVal ColNumber As Integer)

        Dim RangeToUse As Microsoft.Office.Interop.Excel.Range = Nothing


        Try

            ' Simulation numbers are 1-based, while the stored source ranges are indexed from 0.
            RangeToUse = ExcelApp.Range(SAFESimulationsGlobals.SimRangeSource(SimNumber - 1))


            ' Cells is relative to the range's top-left corner and 1-based. For a source range
            ' B2:D5, row 2 and column 3 give D3.
            RangeToUse = CType(RangeToUse.Cells(RowNumber, ColNumber), Microsoft.Office.Interop.Excel.Range)

            ' Address(0, 0) drops the $ signs, so the stored text is a relative reference such as
            ' "D3".
            SAFESimulationsGlobals.GlobalSimTabPaneRangeSource = RangeToUse.Address(0, 0, XlReferenceStyle.xlA1)

        Catch

        Finally
            If IsNothing(RangeToUse) = False Then
                Marshal.ReleaseComObject(RangeToUse)
            End If
        End Try


    End Sub
    ''' <summary>
    ''' Reads a simulation number of up to three digits from the three characters starting at index
    ''' 15 of the node path. Names shorter than 18 characters make Substring throw.
    ''' </summary>
    Public Function cGetsimnumberint(ByVal NodeFullName As String)

        ' For example, "100" gives 100, "12 " gives 12 and "7 x" gives 7. Other patterns fall
        ' through to the final branch.
        Dim leftsubstr3 As String = NodeFullName.Substring(15, 3)
        If leftsubstr3 = "100" Then
            Return CInt(leftsubstr3)
        ElseIf leftsubstr3.Substring(2, 1) = " " Then
            Return CInt(leftsubstr3.Substring(0, 2))
        ElseIf leftsubstr3.Substring(1, 1) = " " Then
            Return CInt(leftsubstr3.Substring(0, 1))
        Else
            ' With no declared return type the function returns Object. The caller's Int32
            ' assignment turns Nothing into 0.
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Shows in the status label the source range or sheet of the simulation under the mouse, for
    ''' nodes that are exactly four path segments deep.
    ''' </summary>
    Public Sub cTreeViewNodeMouseHoverSimulations(ByVal StatusLabelSimulations1 As ToolStripStatusLabel, ByVal NodeFullName As String)


        Dim I As Integer = 0
        Dim SimNumber2 As String = Nothing
        Dim Slash As String = Nothing

        ' Segments are counted as backslashes plus one, so 4 means three separators.
        Dim count As String = NodeFullName.Count(Function(x) x = "\"c) + 1
        Dim Name As Int32 = 0
        Dim Name2 As String = Nothing


        ' For any other depth, Name2 stays Nothing and the label is cleared.
        If count = 4 Then
            Name = cGetsimnumberint(NodeFullName)
            I = GetNthIndex(NodeFullName, "\"c, 3) + 1
            SimNumber2 = NodeFullName.Substring(I)
            Try

                ' The last segment is taken from just past the position GetNthIndex returns for
                ' the third backslash. The "Workbook" case and unknown segments leave Name2 as
                ' Nothing, and lookup exceptions are swallowed.
                Select Case SimNumber2

                    Case "Range"
                        Name2 = XLLContainer.sGetSimulationRange(Name)

                    Case "Sheet"
                        Name2 = XLLContainer.sGetSimulationSheet(Name)

                    Case "Workbook"

                End Select
            Catch

            End Try

        End If


        ' Runs on every path, including failed lookups, so the label never keeps text from a
        ' previous node.
        StatusLabelSimulations1.Text = Name2

    End Sub

    ''' <summary>
    ''' Returns XLLContainer's histogram of one simulated cell. When ToSample is 0, the whole sample
    ''' is used; otherwise only samples from FromSample through ToSample are used.
    ''' </summary>
    Public Function cGetSimulationsHistogram(ByVal s As Int32, ByVal r As Int32, ByVal c As Int32, Optional ByVal FromSample As Int32 = 1, Optional ByVal ToSample As Object = 0) As Object

        Dim Sample As Object = Nothing

        ' ToSample is an Object, so these comparisons are late-bound. Exactly one of the two lines
        ' runs for a numeric value.
        If ToSample = 0 Then Sample = XLLContainer.sGetSimulationDataSelectedElement(s, r, c)
        If ToSample <> 0 Then Sample = XLLContainer.sGetSimulationDataSelectedElement(s, r, c, FromSample, ToSample)

        ' The histogram is returned as a 2D Double array typed as Object, so callers must cast it
        ' to use it.
        Dim hist(,) As Double = XLLContainer.sHistogram(Sample)

        Return hist

    End Function


End Class
