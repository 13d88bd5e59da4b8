' Draws a line chart of regression output held in shared globals, picks a graph date format for a
' time-series frequency, and writes interest-rate conversion formulas into a worksheet. The chart
' routine reads the selection code and the series matrix from SAFEEconometricsGlobals and may
' write a narrowed selection code back. It then rebuilds the chart from scratch with one line per
' requested column, gaps for missing values and a legend only for combined plots. The conversion
' routine turns a conversion name and range texts into one array-formula string and writes it over
' a block sized from the input range.
Imports System.Threading.Thread
Imports System.Xml.Linq
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Extreme.Statistics
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel.XlListObjectSourceType
Imports Microsoft.Office.Interop.Excel.XlConsolidationFunction
Imports Microsoft.Office.Interop.Excel.XlClipboardFormat
Imports Microsoft.Office.Interop.Excel.Constants
Imports Microsoft.Office.Interop.Excel.XlInsertShiftDirection
Imports Microsoft.Office.Interop.Excel.XlSort
Imports Microsoft.Office.Interop.Excel.XlYesNoGuess
Imports Microsoft.Office.Interop.Excel.XlDirection
Imports Microsoft.Office.Core.XlCmdType
Imports AddinExpress.RTD
Imports System.Windows.Forms
Imports AddinExpress.MSO.ADXTaskPanes
Imports System.Runtime.CompilerServices
Imports System.Data.DataTableExtensions
Imports Microsoft.VisualBasic
Imports System.Math
Imports Extreme.Statistics.Tests

Partial Public Class AddinModule
    Inherits ADXAddinModule


    ''' <summary>
    ''' Rebuilds Graph on each call from globalEconometricsSeriesValues. Columns 0 to 5 are read as
    ''' in-sample actual, predicted and residual, then the same three out of sample, with rows as
    ''' time steps. Which columns are drawn depends only on the substrings found in the stored
    ''' selection code.
    ''' </summary>
    Public Sub cPlotRunEconometricsQuickAnalysis_LineChart(ByVal Graph As System.Windows.Forms.DataVisualization.Charting.Chart)

        Dim SelectionIndex As Integer

        ' Ranks the selection code from 1 to 7 in the column order of the series matrix. The
        ' combined code gets 7, one past the last column, so the clamp below can narrow it like
        ' the others.
        Select Case SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_LineChart
            Case Is = "yi"
                SelectionIndex = 1
            Case Is = "pi"
                SelectionIndex = 2
            Case Is = "ei"
                SelectionIndex = 3
            Case Is = "yo"
                SelectionIndex = 4
            Case Is = "po"
                SelectionIndex = 5
            Case Is = "eo"
                SelectionIndex = 6
            Case Is = "yi+yo+pi+po"
                SelectionIndex = 7
        End Select

        ' Clamps the selection's rank to the column count of the series values, so a choice beyond
        ' the available columns falls back to the last one. A result of 1 to 5 rewrites the stored
        ' selection to the code of that column, so no series below reads a missing column. A rank
        ' of 6 keeps it: with all six columns the combined code still finds its four. An unmatched
        ' code leaves the rank at 0 and the selection unchanged.
        SelectionIndex = Min(SelectionIndex, UBound(SAFEEconometricsGlobals.globalEconometricsSeriesValues, 2) + 1)

        ' Worked case: code "eo" ranks 6, and with three columns UBound is 2, so Min(6, 3) gives 3
        ' and the selection becomes "ei". The combined code with five columns clamps to 5 and
        ' becomes "po".
        If SelectionIndex >= 1 And SelectionIndex <= 5 Then
            SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_LineChart = New String() {"yi", "pi", "ei", "yo", "po"}(SelectionIndex - 1)
        End If

        Dim SeriesData As Object(,) = SAFEEconometricsGlobals.globalEconometricsSeriesValues
        Dim PlotSelection As String = SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_LineChart

        ' Builds a one-column x-axis index that numbers the rows from 1. A matrix with ten rows
        ' (UBound 9) gives x values 1 to 10.
        Dim TimeIdx(,) As Object, i As Integer
        ReDim TimeIdx(UBound(SeriesData, 1), 0)
        For i = 0 To UBound(SeriesData, 1)
            TimeIdx(i, 0) = i + 1
        Next

        Dim SeriesValue As Double(,) = Nothing

        Dim SeriesLen As Integer = 0
        Dim SeriesMinimum As Double = 0.0
        Dim SeriesName As String = "x"

        Dim SeriesIdx As Integer

        SeriesIdx = 0
        ' Holds the last row index rather than the row count, so every point loop below runs 0 To
        ' SeriesLen inclusive.
        SeriesLen = UBound(SeriesData, 1)

        ' Clearing areas and series first lets the fixed series names be added again on every
        ' redraw. The later lookups Graph.Series(SeriesName) resolve by name and need each name to
        ' be unique.
        Graph.ChartAreas.Clear()

        Graph.Series.Clear()

        ' Every series below is bound to this area through the name "AREA", and the axis settings
        ' at the end address it as ChartAreas(0).
        Dim leftAxis = New System.Windows.Forms.DataVisualization.Charting.ChartArea("AREA")
        Graph.ChartAreas.Add(leftAxis)

        ' Contains is a substring test, so the combined code "yi+yo+pi+po" enters this block and
        ' the yo, pi and po blocks, but not the residual ones.
        If PlotSelection.Contains("yi") Then

            SeriesName = "Actual"
            SeriesIdx = 0
            Dim seriesRSD As New System.Windows.Forms.DataVisualization.Charting.Series(SeriesName)
            seriesRSD.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            seriesRSD.ChartArea = "AREA"
            Graph.Series.Add(seriesRSD)
            ' Starts hidden from the legend. Only the combined-selection branch further down turns
            ' legend entries back on.
            Graph.Series(SeriesName).IsVisibleInLegend = False

            Dim x As Double
            Dim PointValue As Object
            For i = 0 To SeriesLen
                x = CType(TimeIdx(i, 0), Double)
                ' Cells holding the Excel missing-value marker are plotted as DBNull so the point
                ' has no numeric value. Other cells are passed through as they are.
                If XLLContainer.sIsExcelDefaultMissingValue(SeriesData(i, SeriesIdx)) Then
                    PointValue = DBNull.Value
                Else
                    PointValue = SeriesData(i, SeriesIdx)
                End If

                seriesRSD.Points.AddXY(x, PointValue)
            Next

            Graph.Series(SeriesName).Color = SAFEEconometricsGlobals.globalEconometricsActualColor
            Graph.Series(SeriesName).MarkerSize = 2
            Graph.Series(SeriesName).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
            Graph.Series(SeriesName).MarkerColor = SAFEEconometricsGlobals.globalEconometricsActualColor

        End If

        If PlotSelection.Contains("pi") Then

            SeriesName = "Predicted"
            SeriesIdx = 1
            Dim seriesRSD As New System.Windows.Forms.DataVisualization.Charting.Series(SeriesName)
            seriesRSD.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            seriesRSD.ChartArea = "AREA"
            Graph.Series.Add(seriesRSD)
            Graph.Series(SeriesName).IsVisibleInLegend = False

            Dim x As Double
            Dim PointValue As Object
            For i = 0 To SeriesLen
                x = CType(TimeIdx(i, 0), Double)
                If XLLContainer.sIsExcelDefaultMissingValue(SeriesData(i, SeriesIdx)) Then
                    PointValue = DBNull.Value
                Else
                    PointValue = SeriesData(i, SeriesIdx)
                End If

                seriesRSD.Points.AddXY(x, PointValue)
            Next


            Graph.Series(SeriesName).Color = SAFEEconometricsGlobals.globalEconometricsPredictedColor
            Graph.Series(SeriesName).MarkerSize = 2
            Graph.Series(SeriesName).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
            Graph.Series(SeriesName).MarkerColor = SAFEEconometricsGlobals.globalEconometricsPredictedColor

        End If

        If PlotSelection.Contains("ei") Then

            SeriesName = "Residual"
            SeriesIdx = 2

            Dim seriesRSD As New System.Windows.Forms.DataVisualization.Charting.Series(SeriesName)
            seriesRSD.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            seriesRSD.ChartArea = "AREA"
            Graph.Series.Add(seriesRSD)
            Graph.Series(SeriesName).IsVisibleInLegend = False

            Dim x As Double
            Dim PointValue As Object
            For i = 0 To SeriesLen
                x = CType(TimeIdx(i, 0), Double)
                If XLLContainer.sIsExcelDefaultMissingValue(SeriesData(i, SeriesIdx)) Then
                    PointValue = DBNull.Value
                Else
                    PointValue = SeriesData(i, SeriesIdx)
                End If
                seriesRSD.Points.AddXY(x, PointValue)
            Next

            Graph.Series(SeriesName).Color = SAFEEconometricsGlobals.globalEconometricsResidualColor
            Graph.Series(SeriesName).MarkerSize = 2
            Graph.Series(SeriesName).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
            Graph.Series(SeriesName).MarkerColor = SAFEEconometricsGlobals.globalEconometricsResidualColor

        End If

        ' The out-of-sample blocks repeat the in-sample pattern on columns 3 to 5 and reuse the
        ' in-sample colours. They differ only by a dashed border style.
        If PlotSelection.Contains("yo") Then

            SeriesName = "Actual (Out of sample)"

            SeriesIdx = 3

            Dim seriesRSD As New System.Windows.Forms.DataVisualization.Charting.Series(SeriesName)
            seriesRSD.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            seriesRSD.ChartArea = "AREA"
            Graph.Series.Add(seriesRSD)
            Graph.Series(SeriesName).IsVisibleInLegend = False

            Dim x As Double
            Dim PointValue As Object
            For i = 0 To SeriesLen
                x = CType(TimeIdx(i, 0), Double)
                If XLLContainer.sIsExcelDefaultMissingValue(SeriesData(i, SeriesIdx)) Then
                    PointValue = DBNull.Value
                Else
                    PointValue = SeriesData(i, SeriesIdx)
                End If
                seriesRSD.Points.AddXY(x, PointValue)
            Next

            Graph.Series(SeriesName).BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
            Graph.Series(SeriesName).Color = SAFEEconometricsGlobals.globalEconometricsActualColor
            Graph.Series(SeriesName).MarkerSize = 2
            Graph.Series(SeriesName).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
            Graph.Series(SeriesName).MarkerColor = SAFEEconometricsGlobals.globalEconometricsActualColor

        End If

        If PlotSelection.Contains("po") Then

            SeriesName = "Predicted (Out of sample)"

            SeriesIdx = 4

            Dim seriesRSD As New System.Windows.Forms.DataVisualization.Charting.Series(SeriesName)
            seriesRSD.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            seriesRSD.ChartArea = "AREA"
            Graph.Series.Add(seriesRSD)
            Graph.Series(SeriesName).IsVisibleInLegend = False

            Dim x As Double
            Dim PointValue As Object
            For i = 0 To SeriesLen
                x = CType(TimeIdx(i, 0), Double)
                If XLLContainer.sIsExcelDefaultMissingValue(SeriesData(i, SeriesIdx)) Then
                    PointValue = DBNull.Value
                Else
                    PointValue = SeriesData(i, SeriesIdx)
                End If

                seriesRSD.Points.AddXY(x, PointValue)
            Next

            Graph.Series(SeriesName).BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
            Graph.Series(SeriesName).Color = SAFEEconometricsGlobals.globalEconometricsPredictedColor
            Graph.Series(SeriesName).MarkerSize = 2
            Graph.Series(SeriesName).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
            Graph.Series(SeriesName).MarkerColor = SAFEEconometricsGlobals.globalEconometricsPredictedColor

        End If

        If PlotSelection.Contains("eo") Then

            SeriesName = "Residual (Out of sample)"
            SeriesIdx = 5

            Dim seriesRSD As New System.Windows.Forms.DataVisualization.Charting.Series(SeriesName)
            seriesRSD.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            seriesRSD.ChartArea = "AREA"
            Graph.Series.Add(seriesRSD)
            Graph.Series(SeriesName).IsVisibleInLegend = False

            Dim x As Double
            Dim PointValue As Object
            For i = 0 To SeriesLen
                x = CType(TimeIdx(i, 0), Double)
                If XLLContainer.sIsExcelDefaultMissingValue(SeriesData(i, SeriesIdx)) Then
                    PointValue = DBNull.Value
                Else
                    PointValue = SeriesData(i, SeriesIdx)
                End If

                seriesRSD.Points.AddXY(x, PointValue)
            Next

            Graph.Series(SeriesName).BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
            Graph.Series(SeriesName).Color = SAFEEconometricsGlobals.globalEconometricsResidualColor
            Graph.Series(SeriesName).MarkerSize = 2
            Graph.Series(SeriesName).MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.Circle
            Graph.Series(SeriesName).MarkerColor = SAFEEconometricsGlobals.globalEconometricsResidualColor

        End If

        ' Drops any legend left from an earlier draw. The empty Catch covers the case where the
        ' chart has no legend, so RemoveAt(0) throws.
        Try
            Graph.Legends.RemoveAt(0)
        Catch ex As Exception
        End Try

        ' Only a combined code contains "+", so a single-series plot ends with no legend at all.
        If PlotSelection.Contains("+") Then
            Graph.Legends.Add(New System.Windows.Forms.DataVisualization.Charting.Legend)

            Graph.Legends(0).Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Bottom
            Graph.Legends(0).Alignment = System.Drawing.StringAlignment.Far

            Graph.Legends(0).Font = New Drawing.Font("Calibri", 6)
            If PlotSelection.Contains("yi") Then
                Graph.Series("Actual").IsVisibleInLegend = True
            End If
            If PlotSelection.Contains("pi") Then
                Graph.Series("Predicted").IsVisibleInLegend = True
            End If
            If PlotSelection.Contains("ei") Then
                Graph.Series("Residual").IsVisibleInLegend = True
            End If
            ' An out-of-sample entry appears only when its in-sample partner is absent, because
            ' the pair shares one colour. For "yi+yo+pi+po" the legend therefore lists just Actual
            ' and Predicted.
            If PlotSelection.Contains("yo") And (Not PlotSelection.Contains("yi")) Then
                Graph.Series("Actual (Out of sample)").IsVisibleInLegend = True
            End If
            If PlotSelection.Contains("po") And (Not PlotSelection.Contains("pi")) Then
                Graph.Series("Predicted (Out of sample)").IsVisibleInLegend = True
            End If
            If PlotSelection.Contains("eo") And (Not PlotSelection.Contains("ei")) Then
                Graph.Series("Residual (Out of sample)").IsVisibleInLegend = True
            End If
        End If


        ' Lets both axes fit the data range instead of being forced down to zero, which matters
        ' for series such as rates that sit far from zero.
        Graph.ChartAreas(0).AxisY.IsStartedFromZero = False
        Graph.ChartAreas(0).AxisX.IsStartedFromZero = False

        ' The x-axis bounds come from element (0, 0) of the XLLContainer results computed over the
        ' 1-based time index, before the axis values are rounded.
        Graph.ChartAreas(0).AxisX.Minimum = XLLContainer.sMxMinimum(TimeIdx, 8348712389471288784L)(0, 0)
        Graph.ChartAreas(0).AxisX.Maximum = XLLContainer.sMxMaximum(TimeIdx, 8348712389471288784L)(0, 0)
        Graph.ChartAreas(0).AxisX.RoundAxisValues()

        Graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)


        Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.White
        Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
        Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1

        ' Caps the tick label font at 6 to match the 6-point legend font set above.
        Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
        Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6

    End Sub

    ''' <summary>
    ''' Asks XLLContainer for the frequency of TimeStamps and compares its first element with each
    ''' entry of the global frequency vector. The format at the same index in the parallel
    ''' graph-format array is returned, so the two globals must stay aligned by position.
    ''' </summary>
    Private Function cSelectAdequateFrequencyFormatForGraph(ByVal TimeStamps As Object(,))

        Dim aFrequency As Object(,) = XLLContainer.sTimeSeriesFrequency(TimeStamps)
        Dim anIdx As Integer = 0

        ' With duplicate matches the last one wins, because the loop never exits early. With no
        ' match anIdx stays 0 and the first format is returned.
        For i As Integer = 0 To UBound(SAFEEconometricsGlobals.globalTimeSeriesFrequencyVetorFrequency)
            If SAFEEconometricsGlobals.globalTimeSeriesFrequencyVetorFrequency(i) = aFrequency(0, 0) Then
                anIdx = i
            End If
        Next

        Return SAFEEconometricsGlobals.globalTimeSeriesFrequencyGraphFormat(anIdx)

    End Function

    ''' <summary>
    ''' Writes one array formula over a block sized from the param range, as a column when col is
    ''' True and as a row otherwise. param and tenor are spliced into the formula as raw text, so
    ''' they must already be valid worksheet argument text, such as range addresses.
    ''' </summary>
    Public Sub cInterestRatesConvert(Conversion As String, param As String, ByVal tenor As String, ByVal continuous As Boolean, ByVal destination As String, ByVal col As Boolean)

        Dim Res As Object

        Dim topcellrow As Integer = cGetRangeFullAddress(destination).Cells(1, 1).Row
        Dim topcellcol As Integer = cGetRangeFullAddress(destination).Cells(1, 1).Column

        Dim aRow As Integer = 1
        Dim aCol As Integer = 1

        Dim tL As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim bL As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim tCell As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim bCell As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim parameters As String = Nothing
        Dim parametersRates As String = Nothing
        Dim parametersDF As String = Nothing
        Dim parametersExpectedRates As String = Nothing

        Dim uuu As String = Nothing
        Dim vvv As String = Nothing

        Try

            Dim Formula As String = Nothing

            ' Each name maps to a worksheet function of the same conversion. Conversion is matched
            ' by exact text, and an unmatched name leaves Formula as Nothing, so only the "=" or
            ' "=smxt()" wrapper reaches the sheet.
            Select Case Conversion

                Case Is = "forward rates to spot rates"

                    ' The Boolean is turned into its text form, "True" or "False", which Excel
                    ' reads as a logical argument.
                    Formula = "sInterestRatesConvert_ForwardToSpot(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "spot rates to forward rates"

                    Formula = "sInterestRatesConvert_SpotToForward(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "forward rates to discount factors"

                    Formula = "sInterestRatesConvert_ForwardToDiscountFactor(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "spot rates to discount factors"

                    Formula = "sInterestRatesConvert_SpotToDiscountFactor(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "discount factors to spot rates"

                    Formula = "sInterestRatesConvert_DiscountFactorToSpot(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "discount factors to forward rates"

                    Formula = "sInterestRatesConvert_DiscountFactorToForward(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "spot rates to accumulation factors"

                    Formula = "sInterestRatesConvert_SpotToAccumulationFactor(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "forward rates to accumulation factors"

                    Formula = "sInterestRatesConvert_ForwardToAccumulationFactor(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "discount factors to accumulation factors"

                    ' The conversions between discount factors and accumulation factors take only
                    ' the param argument. No tenor or compounding flag is passed for them.
                    Formula = "sInterestRatesConvert_DiscountFactorToAccumulationFactor(" + param + ")"

                Case Is = "accumulation factors to spot rates"

                    Formula = "sInterestRatesConvert_AccumulationFactorToSpot(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "accumulation factors to forward rates"

                    Formula = "sInterestRatesConvert_AccumulationFactorToForward(" + param + "," + tenor + "," + CType(continuous, String) + ")"

                Case Is = "accumulation factors to discount factors"

                    Formula = "sInterestRatesConvert_AccumulationFactorToDiscountFactor(" + param + ")"

            End Select

            bL = cGetRangeFullAddress(param)

            ' Range.Value of a multi-cell range is a 1-based two-dimensional array, so the upper
            ' bounds equal the row and column counts. A single-cell param yields a scalar, the
            ' cast fails, and the Catch reports it.
            Dim Par As Object(,) = bL.Value

            Dim pdim As Integer = 0

            ' The block length is the longer side of param. For a range A1:A12 Par is 12 by 1 and
            ' pdim is 12, whichever way the output is then laid out.
            If UBound(Par, 1) > UBound(Par, 2) Then
                pdim = UBound(Par, 1)
            Else
                pdim = UBound(Par, 2)
            End If

            tL = cGetRangeFullAddress(destination)

            tCell = ExcelApp.Cells(1, 1)

            ' Column output wraps the conversion in smxt and sizes the block as pdim rows by one
            ' column. Row output writes the bare call into one row of pdim columns.
            If col = True Then
                aRow = pdim
                aCol = 1

                Formula = "=smxt(" + Formula + ")"

            Else
                aRow = 1
                aCol = pdim

                Formula = "=" + Formula

            End If

            topcellrow = 0
            topcellcol = 0

            bCell = ExcelApp.Cells(aRow, aCol)
            ' With both offsets zero the block keeps the destination's own top-left cell. It is
            ' then cut to the span from tCell to bCell, which are built from (1, 1) and (aRow,
            ' aCol).
            tL = tL.Offset(topcellrow, topcellcol)
            tL = tL.Range(tCell, bCell)

            tL.Select()

            ' Setting FormulaArray writes a single array formula across the whole block, so Excel
            ' fills every cell from one result.
            tL.FormulaArray = Formula

        Catch ex As Exception
            ' Any failure, from a bad address to a rejected formula, is shown as a message box and
            ' not rethrown, so the caller continues normally.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally

            ' Each Range proxy created in the Try is released in Finally so it runs on both
            ' success and error. Each guard skips a range that was never assigned because an
            ' earlier step threw.
            If Not IsNothing(tL) Then
                ReleaseComObject(tL)
            End If

            If Not IsNothing(bL) Then
                ReleaseComObject(bL)
            End If

            If Not IsNothing(tCell) Then
                ReleaseComObject(tCell)
            End If

            If Not IsNothing(bCell) Then
                ReleaseComObject(bCell)
            End If

        End Try

    End Sub

End Class
