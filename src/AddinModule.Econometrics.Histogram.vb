' Draws a histogram of one column of the shared econometrics series values onto the given chart. A
' radio-button code selects the column, and the column number is capped to the columns that exist.
' Missing values are dropped, an empirical density is computed, and one column bar is plotted per
' density row, each with a running cumulative-percent tooltip. Option Strict Off lets the
' Object-typed density result be indexed late-bound. Any exception leaves the chart empty.
Option Strict Off
Imports System.Windows.Forms.DataVisualization.Charting


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Econometrics"

#Region "Quick Analysis"

#Region "Histogram"






    Public Sub cPlotRunEconometricsQuickAnalysis_Histogram( _
    ByVal Graph As System.Windows.Forms.DataVisualization.Charting.Chart)

        Dim SeriesIndex As Integer
        Dim Returns As Double
        Dim Frequency As Double
        Dim TotalReturns As Double
        Dim Weight As Double
        Dim numberOfIntervals As Integer
        Dim Series As Series
        Dim ChartArea As ChartArea
        Dim seriesDensity As Object 'Double 
        Dim seriesColor As Color
        Dim returnsArray As Object(,) 'Double(,)
        Dim runningReturns As Object

        Dim SeriesPoint As Object 'Xy 'Double
        Dim drawnSeriesPoint As Double
        Dim cumulativeProbability As Double
        Dim tooltipString As Double

        Dim distributionAxisIncrement As Integer
        Dim frequencyAxisIncrement As Integer

        Dim tickerAxis As Boolean

        Dim fitXY As Integer
        Dim fitCName As String
        Dim u As Double
        Dim dateAxisInterval As Integer

        Dim distributionZeroValue As Double
        Dim CDFZeroValue As Double

        Dim densityRange As Double

        Dim imin As Integer
        Dim imax As Integer

        Dim nrows As Integer
        Dim ncols As Integer
        Dim ErrHaendler As ErrObject

        Dim fillWithIntervals As Boolean
        Dim missingIndexes As Object(,)
        Dim numIntervals As Integer

        Dim startingPoint As Integer
        Dim endingPoint As Integer

        Dim XMIN As Object
        Dim XMax As Object
        Dim dimY As Integer

        Dim backgroundColor As Color

        Dim intervals As Double

        Dim seriesToPlot As Integer
        Dim seriesToPlotObj As Object
        Dim dataArray As Object(,)

        Dim rowCount As Integer

        Try

            'Get the series array and set the object array to it
            '--------------------------------------------------------------------------------------------

            '1. See which radio button was seleccted
            Select Case SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_Histogram
                ' Codes map to columns 1 to 6; an unrecognised code leaves seriesToPlot at 0.
                Case "yi"
                    seriesToPlot = 1
                Case "pi"
                    seriesToPlot = 2
                Case "ei"
                    seriesToPlot = 3
                Case "yo"
                    seriesToPlot = 4
                Case "po"
                    seriesToPlot = 5
                Case "eo"
                    seriesToPlot = 6
            End Select

            ' Caps the choice at the second-dimension upper bound plus one. For example, with
            ' UBound 2 a choice of "yo" (4) becomes 3.
            seriesToPlot = Math.Min(seriesToPlot, UBound(SAFEEconometricsGlobals.globalEconometricsSeriesValues, 2) + 1)

            If seriesToPlot >= 1 Then
                ' Writes the capped choice back as its code, so the colour lookup below matches
                ' the column actually plotted; a choice of 0 leaves the global unchanged.
                SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_Histogram = New String() {"yi", "pi", "ei", "yo", "po", "eo"}(seriesToPlot - 1)
            End If

            'Create the correct series parameter
            dataArray = XLLModule1.XLLContainer.sMxGetCol(SAFEEconometricsGlobals.globalEconometricsSeriesValues, seriesToPlot)
            ' Missing values are removed before the density is estimated, so they never count
            ' toward any bar.
            dataArray = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(dataArray)

            'Get the color 
            cRunEconometricsQuickAnalysis_SetSeriesColor(SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_Histogram)
            ' Alpha 200 gives a semi-transparent version of the active colour set by the call
            ' above; the gradient's second colour uses the opaque version.
            backgroundColor = Color.FromArgb(200, SAFEEconometricsGlobals.globalEconometricsActiveColor)

            'Create the series for the correct line parameter 
            '----------------------------------------------------------------------------

            seriesDensity = XLLModule1.XLLContainer.sEmpiricalDensity(SAFEExtreme.xFromObject2dToDouble2d(dataArray))

            ' The first-dimension upper bound, so the loops below run inclusively over every
            ' density row; column 0 is the bin position and column 1 the density.
            numIntervals = UBound(seriesDensity, 1)


            'Describe the chart area-----------------------------------------------------------

            Graph.ChartAreas.Clear()
            ' Clearing areas and series first keeps repeated calls from stacking old plots; after
            ' this, Series(0) is the series added below.
            Graph.Series.Clear()

            ChartArea = New ChartArea("AREA")
            Graph.ChartAreas.Add(ChartArea)


            Series = New Series

            Series.ChartType = SeriesChartType.Column
            Series.ChartArea = "AREA"

            Graph.Series.Add(Series)

            Graph.Series(0).IsVisibleInLegend = False

            For i As Integer = 0 To numIntervals
                Returns = seriesDensity(i, 0)
                Frequency = seriesDensity(i, 1)

                Series.Points.AddXY(Returns, Frequency)
            Next

            'Determine the size of the intervals
            intervals = seriesDensity(1, 0) - seriesDensity(0, 0)

            cumulativeProbability = 0.0
            tooltipString = 0.0

            For i As Integer = 0 To numIntervals
                ' Density times width approximates each bin's probability, and times 100 gives a
                ' percent. For example, densities 0.5 and 1.5 with width 0.2 give 10% and then
                ' 40%.
                cumulativeProbability += seriesDensity(i, 1) * intervals * 100
                tooltipString = Math.Round(cumulativeProbability, 1)

                ' Point i matches density row i because points were added in the same order.
                Graph.Series(0).Points(i).ToolTip = "CDF=" & CStr(tooltipString) & "%"
            Next

            Graph.Series(0).Color = backgroundColor

            Graph.Series(0).BackGradientStyle = GradientStyle.LeftRight
            Graph.Series(0).BackSecondaryColor = Color.FromArgb(255, SAFEEconometricsGlobals.globalEconometricsActiveColor)


            ' A point width of 1 makes each column span its whole interval, so neighbouring bars
            ' touch.
            Graph.Series(0).SetCustomProperty("PointWidth", "1")

            'add back gridline
            Graph.ChartAreas(0).AxisX.IsStartedFromZero = False
            Graph.ChartAreas(0).AxisX.RoundAxisValues()

            ' Extends the axis one interval past the last bin so its bar is not cut off. For
            ' example, a last bin at 2.0 with width 0.5 gives a maximum of 2.5.
            Graph.ChartAreas(0).AxisX.Maximum = CDbl(seriesDensity(numIntervals, 0) + intervals)

            Graph.ChartAreas(0).BackColor = Color.FromArgb(240, 230, 230, 230)
            Graph.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.White
            Graph.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.White
            Graph.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Solid
            Graph.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Solid
            Graph.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1
            Graph.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1

            Graph.ChartAreas(0).AxisX.LabelAutoFitMaxFontSize = 6
            Graph.ChartAreas(0).AxisY.LabelAutoFitMaxFontSize = 6


        Catch ex As Exception

            ' On any failure the chart is left empty rather than half drawn.
            Graph.ChartAreas.Clear()
            Graph.Series.Clear()

        End Try

    End Sub

#End Region


#End Region

#End Region

End Class
