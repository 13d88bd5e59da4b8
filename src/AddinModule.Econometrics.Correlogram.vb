' Draws the autocorrelation and partial autocorrelation of one column of the shared econometrics
' series array into a Windows Forms chart. A global code selects the column. Missing values are
' dropped, and the XLL container computes a correlogram of up to 24 lags. Two stacked chart areas
' are then built. Each holds a column series of coefficients and two dashed constant lines at plus
' and minus 1.96 divided by the square root of the row count plus one. The method reads and may
' rewrite the global series code, and reads the active colour that the colour helper sets, so the
' helper call must come before that read.
Option Explicit On

Imports SAFE.SAFEGlobals
Imports Microsoft.Office.Interop
Imports System.CodeDom
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports EXCEL = Microsoft.Office.Interop.Excel
Imports System.Windows.Forms

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Takes a chart supplied by the caller and rebuilds all of its areas and series; anything
    ''' already plotted on it is discarded.
    ''' </summary>
    Sub cPlotRunEconometricsQuickAnalysis_Correlogram(ByVal Graph As Chart)
        Try

            Dim seriesToInspect As Integer
            ' Maps the six codes to columns 1 to 6; any other code leaves the index at 0.
            Select Case globalEconometricsSeriesToPlot_Correlogram
                Case "yi"
                    seriesToInspect = 1
                Case "pi"
                    seriesToInspect = 2
                Case "ei"
                    seriesToInspect = 3
                Case "yo"
                    seriesToInspect = 4
                Case "po"
                    seriesToInspect = 5
                Case "eo"
                    seriesToInspect = 6
            End Select
            ' Caps the column index at the series array's second-dimension upper bound plus one.
            ' For example, "eo" (6) with an upper bound of 3 becomes 4, and the next line then
            ' rewrites the code to "yo".
            seriesToInspect = Min(seriesToInspect, UBound(globalEconometricsSeriesValues, 2) + 1)

            ' The code is set to the column plotted, so the colour lookup below matches it.
            If seriesToInspect >= 1 Then globalEconometricsSeriesToPlot_Correlogram = New String() {"yi", "pi", "ei", "yo", "po", "eo"}(seriesToInspect - 1)

            Dim serie As Object(,)
            ' Pulls the chosen column as a two-dimensional object array, then drops missing values
            ' so that the correlogram sees only observed points.
            serie = XLLModule1.XLLContainer.sMxGetCol(globalEconometricsSeriesValues, seriesToInspect)
            serie = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(serie)

            ' The helper stores its colour in GlobalEconometricsActiveColor, which is why it is
            ' called before that global is read.
            cRunEconometricsQuickAnalysis_SetSeriesColor(CStr(globalEconometricsSeriesToPlot_Correlogram))
            Dim serieColor As Color = GlobalEconometricsActiveColor

            Dim res As Double(,) = Nothing
            Dim nr As Integer = 0
            Dim nc As Integer = 0
            Dim tstat As Double = 0.0
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
            Dim correlogram(,) As Object = Nothing
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
            ' Caps the lag count at 24. With 100 rows it stays at 24; with 10 rows it is 10.
            nr = UBound(serie, 1)
            Dim lags As Integer = Min(nr, 24)

            ' Column 1 of the result is used as the autocorrelation and column 2 as the partial
            ' autocorrelation below.
            correlogram = XLLModule1.XLLContainer.sTimeSeriesCorrelogram(serie, lags)

            ' nr is reused as the correlogram's row count, which drives every point loop and the
            ' band width.
            nr = UBound(correlogram, 1)

            ' Series are added in a fixed order: 0 to 2 go in AREA and 3 to 5 in AREA2. The
            ' styling code further down addresses them by these indexes, so reordering the adds
            ' would mis-style them.
            Graph.ChartAreas.Clear()
            Graph.Series.Clear()
            Dim Area As New ChartArea("AREA")
            Graph.ChartAreas.Add(Area)
            Dim SerieU1 = New Series
            SerieU1.ChartType = SeriesChartType.Column
            SerieU1.ChartArea = "AREA"
            Graph.Series.Add(SerieU1)
            Graph.Series(0).IsVisibleInLegend = False
            Dim SerieU3 = New Series
            SerieU3.ChartType = SeriesChartType.Line
            SerieU3.ChartArea = "AREA"
            Graph.Series.Add(SerieU3)
            Graph.Series(1).IsVisibleInLegend = False
            Dim SerieU4 = New Series
            SerieU4.ChartType = SeriesChartType.Line
            SerieU4.ChartArea = "AREA"
            Graph.Series.Add(SerieU4)
            Graph.Series(2).IsVisibleInLegend = False

            Dim Area2 As New ChartArea("AREA2")
            Graph.ChartAreas.Add(Area2)
            Dim SerieU12 = New Series
            SerieU12.ChartType = SeriesChartType.Column
            SerieU12.ChartArea = "AREA2"
            Graph.Series.Add(SerieU12)
            Graph.Series(3).IsVisibleInLegend = False
            Dim SerieU32 = New Series
            SerieU32.ChartType = SeriesChartType.Line
            SerieU32.ChartArea = "AREA2"
            Graph.Series.Add(SerieU32)
            Graph.Series(4).IsVisibleInLegend = False
            Dim SerieU42 = New Series
            SerieU42.ChartType = SeriesChartType.Line
            SerieU42.ChartArea = "AREA2"
            Graph.Series.Add(SerieU42)
            Graph.Series(5).IsVisibleInLegend = False

            Dim x As Object
            Dim y As Double
            Dim value As Object
            Dim wwjj1 As Integer
            Dim wwjj2 As Integer
            Dim wwjj3 As Integer
            Dim wwjj4 As Integer
            Dim wwjj5 As Integer
            Dim wwjj6 As Integer
            ' AUTOCORRELOGRAM
            For wwjj1 = 1 To nr
                y = wwjj1
                ' Entries flagged as the Excel default missing value are added as DBNull.Value
                ' instead of being passed through as numbers.
                If XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(correlogram(wwjj1, 1)) Then
                    value = DBNull.Value
                Else
                    value = correlogram(wwjj1, 1)
                End If
                SerieU1.Points.AddXY(y, value) 'acf
            Next wwjj1

            ' Half-width of the band: with 24 rows, 1.96 divided by the square root of 25 gives
            ' 0.392.
            x = 1.96 / (nr + 1) ^ 0.5

            ' Each band is a constant line drawn one point per lag, so that it spans the same x
            ' range as the bars.
            For wwjj2 = 1 To nr
                y = wwjj2
                value = -x
                SerieU3.Points.AddXY(y, value) 'poz ls
            Next wwjj2

            For wwjj3 = 1 To nr
                y = wwjj3
                value = x
                SerieU4.Points.AddXY(y, value) 'neg ls
            Next wwjj3

            ' Partial autocorrelations take the same missing-value handling as the first loop, but
            ' read column 2.
            For wwjj4 = 1 To nr
                y = wwjj4
                If XLLModule1.XLLContainer.sIsExcelDefaultMissingValue(correlogram(wwjj4, 2)) Then
                    value = DBNull.Value
                Else
                    value = correlogram(wwjj4, 2)
                End If
                SerieU12.Points.AddXY(y, value) 'pacf
            Next wwjj4

            For wwjj5 = 1 To nr
                y = wwjj5
                value = -x
                SerieU32.Points.AddXY(y, value) 'poz ls
            Next wwjj5

            For wwjj6 = 1 To nr
                y = wwjj6
                value = x
                SerieU42.Points.AddXY(y, value) 'neg ls
            Next wwjj6

            ' Only the two coefficient column series take the active colour; the band lines are
            ' set to white further down.
            Graph.Series(0).Color = serieColor

            Graph.ChartAreas(0).AxisX.MajorGrid.Enabled = False
            Graph.ChartAreas(0).AxisY.MajorGrid.Enabled = False
            ' The y range is fixed at -1 to 1, the full range of a correlation, so bars from
            ' different series stay comparable.
            Graph.ChartAreas(0).AxisY.Minimum = -1
            Graph.ChartAreas(0).AxisY.Maximum = 1
            Graph.ChartAreas(0).AxisX.Title = "Autocorrelation"
            Graph.ChartAreas(0).AxisY.MajorTickMark.Interval = 1
            Graph.ChartAreas(0).AxisY.LabelStyle.Interval = 1
            ' Lag labels and ticks appear every 6 lags, which gives four steps at the 24-lag
            ' maximum.
            Graph.ChartAreas(0).AxisX.LabelStyle.Interval = 6
            Graph.ChartAreas(0).AxisX.MajorTickMark.Interval = 6

            Graph.Series(3).Color = serieColor
            Graph.ChartAreas(1).AxisX.MajorGrid.Enabled = False
            Graph.ChartAreas(1).AxisY.MajorGrid.Enabled = False
            Graph.ChartAreas(1).AxisY.Minimum = -1
            Graph.ChartAreas(1).AxisY.Maximum = 1
            Graph.ChartAreas(1).AxisX.Title = "Partial Autocorrelation"
            Graph.ChartAreas(1).AxisY.MajorTickMark.Interval = 1
            Graph.ChartAreas(1).AxisY.LabelStyle.Interval = 1
            Graph.ChartAreas(1).AxisX.LabelStyle.Interval = 6
            Graph.ChartAreas(1).AxisX.MajorTickMark.Interval = 6

            ' The four band series, at indexes 1, 2, 4 and 5, are drawn as thin white dashed lines
            ' over the grey area background.
            Graph.Series(1).Color = System.Drawing.Color.White
            Graph.Series(1).BorderDashStyle = ChartDashStyle.Dash
            Graph.Series(1).BorderWidth = 1
            Graph.Series(2).Color = System.Drawing.Color.White
            Graph.Series(2).BorderDashStyle = ChartDashStyle.Dash
            Graph.Series(2).BorderWidth = 1
            Graph.Series(4).Color = System.Drawing.Color.White
            Graph.Series(4).BorderDashStyle = ChartDashStyle.Dash
            Graph.Series(4).BorderWidth = 1
            Graph.Series(5).Color = System.Drawing.Color.White
            Graph.Series(5).BorderDashStyle = ChartDashStyle.Dash
            Graph.Series(5).BorderWidth = 1

            ' Styling for the top area; the block that follows repeats it for the partial
            ' autocorrelation area.
            Graph.ChartAreas(0).AxisX.RoundAxisValues()
            Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.FromArgb(255, 238, 238, 238)
            Graph.ChartAreas(0).BackColor = Color.FromArgb(255, 230, 230, 230)
            Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
            Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Solid
            Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
            Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
            Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6

            Graph.ChartAreas(1).AxisX.RoundAxisValues()
            Graph.ChartAreas(1).AxisX.MajorGrid.LineColor = Color.FromArgb(255, 238, 238, 238)
            Graph.ChartAreas(1).BackColor = Color.FromArgb(255, 230, 230, 230)
            Graph.ChartAreas(1).AxisX.MajorGrid.LineColor = Color.White
            Graph.ChartAreas(1).AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Solid
            Graph.ChartAreas(1).AxisX.MajorGrid.LineWidth = 1
            Graph.ChartAreas(1).AxisX.LabelAutoFitMaxFontSize = 6
            Graph.ChartAreas(1).AxisY.LabelAutoFitMaxFontSize = 6

        Catch ex As Exception
            ' On any failure, both areas and all series are cleared so that no partly built chart
            ' remains on screen.
            Graph.ChartAreas.Clear()
            Graph.Series.Clear()
        End Try
    End Sub

End Class
