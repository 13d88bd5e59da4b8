' Overlays a theoretical probability density, drawn as a black line, on a histogram chart of one
' column of the current econometrics results. The routine reads the chosen column code and the
' results matrix from SAFEEconometricsGlobals. It drops missing values, asks the XLL container for
' an empirical density whose first column supplies the x grid, then fits the chosen distribution
' to the raw observations and evaluates its density on that grid. The line is added as the last
' series on the chart, so the next call can remove it before drawing a new one. Any failure while
' fitting or evaluating leaves the chart with no overlay instead of raising an error.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.IO.Compression
Imports WindowsControlLibrary
Imports gCursor
Imports Extreme.Numerics
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Tests
Imports Newtonsoft.Json
Imports YahooFinanceAPI

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Graph is expected to hold the histogram as its first series and a chart area named "AREA".
    ''' DistributionName is compared case-insensitively with the labels in the Select below. Passing
    ''' "None" only clears the previous overlay, so the order matters: the removal must run before
    ''' the "None" check for that choice to erase an old line.
    ''' </summary>
    Public Sub cEconometrics_HistogramAddDistribution(ByVal Graph As System.Windows.Forms.DataVisualization.Charting.Chart, ByVal DistributionName As String)

        ' Delete the series if it already exists
        Dim SeriesCount As Integer = Graph.Series.Count
        ' Only the last series is removed, and only when there is more than one, so the histogram
        ' at index 0 survives. For example, with a count of 2 the series at index 1 (the earlier
        ' overlay) is dropped; with a count of 1 nothing is removed. Errors here are swallowed so
        ' a chart in an unexpected state does not stop the redraw.
        Try
            If (SeriesCount > 1) Then
                Graph.Series.RemoveAt(SeriesCount - 1)
            End If
        Catch ex As Exception

        End Try
        If DistributionName = "None" Then
            Exit Sub
        End If

        ' Holds the 1-based position of the chosen series among the six codes, in the order yi,
        ' pi, ei, yo, po, eo. An unrecognised code falls through Case Else and leaves it at its
        ' default of 0.
        Dim SerieToPlotHisto As Integer

        Try
            Select Case SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_Histogram
                Case "yi"
                    SerieToPlotHisto = 1
                Case "pi"
                    SerieToPlotHisto = 2
                Case "ei"
                    SerieToPlotHisto = 3
                Case "yo"
                    SerieToPlotHisto = 4
                Case "po"
                    SerieToPlotHisto = 5
                Case "eo"
                    SerieToPlotHisto = 6
                Case Else
            End Select

            ' UBound on dimension 2 plus one is the column count of a zero-based results matrix,
            ' and that count is the upper cap. For example, with four columns (UBound 3), a
            ' request for "po" (5) becomes 4. A value of 0 from an unknown code stays 0, because
            ' Math.Min keeps the smaller value.
            SerieToPlotHisto = Math.Min(SerieToPlotHisto, UBound(SAFEEconometricsGlobals.globalEconometricsSeriesValues, 2) + 1)
            ' The global is rewritten to the capped column so later readers see the series that
            ' is actually drawn.
            If SerieToPlotHisto >= 1 Then ' the regression has more observations than the y's
                ' The index is turned back into its code through the same six-entry order used
                ' above, so a capped 4 stores "yo". When the index is 0 this step is skipped and
                ' the global keeps whatever text it had.
                SAFEEconometricsGlobals.globalEconometricsSeriesToPlot_Histogram = New String() {"yi", "pi", "ei", "yo", "po", "eo"}(SerieToPlotHisto - 1)
            End If
            ' Get the series to plot
            Dim ts As Object(,) = XLLModule1.XLLContainer.sMxGetCol(SAFEEconometricsGlobals.globalEconometricsSeriesValues, SerieToPlotHisto)
            ' The observations passed to every fit come from this filtered copy, so a missing
            ' value cannot reach the fitting routines. The density grid below is also built from
            ' it.
            Dim ts2 As Object(,) = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(ts)

            ' Compute the empirical density
            Dim DensityValue As Object = XLLModule1.XLLContainer.sEmpiricalDensity(SAFEExtreme.xFromObject2dToDouble2d(ts2))
            ' The first dimension of the density result sets the number of grid points. Because VB
            ' array bounds are inclusive, Values and xValues each get MaxDensityIndex + 1 slots,
            ' one per row.
            Dim MaxDensityIndex As Integer = UBound(DensityValue, 1)
            Dim Values(MaxDensityIndex) As Object
            Dim xValues(MaxDensityIndex) As Double

            ' Determine the theoretical density
            For i As Integer = 0 To MaxDensityIndex
                ' The densities below are evaluated at these grid points from column 0 of the
                ' density result; the fits take the observations in ts2.
                xValues(i) = DensityValue(i, 0)
            Next
            ' The fits take a flat Double array, while the density routine above took a 2D one, so
            ' the same filtered data is converted twice.
            Dim Observations As Double() = SAFEExtreme.xFromObject2dToDouble1d(ts2)
            ' Each fit returns its parameters in an indexable result. Every case reads as many
            ' entries, starting at index 0, as its PDF call needs, from one up to four.
            Dim TheoreticalDistributionParam As Object = Nothing
            Dim samplenumber As Integer = 0
            ' Both sides are upper-cased, so "weibull" and "Weibull" pick the same case. A name
            ' that matches no case leaves every entry of Values as Nothing, and each then converts
            ' to 0 when plotted.
            Select Case UCase(DistributionName)
                Case UCase("Standard Normal")
                    Try
                        ' The standard normal is not fitted: mean 0 and standard deviation 1 are
                        ' fixed, unlike the fitted "Normal" case further down.
                        TheoreticalDistributionParam = New Integer() {0, 1}
                        For j As Integer = 0 To MaxDensityIndex
                            ' Each case has the same shape: fit once on Observations, then
                            ' evaluate the density at every grid point. An exception at either
                            ' step exits the whole routine after the old overlay is already gone
                            ' and before a new one is added.
                            Values(j) = XLLModule1.XLLContainer.sPDF_Normal(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Uniform")
                    Try
                        For j As Integer = 0 To MaxDensityIndex
                            ' The uniform density is called with the grid point alone and no
                            ' fitted parameters. Its shape therefore does not depend on the data,
                            ' only on where the grid points fall.
                            Values(j) = XLLModule1.XLLContainer.sPDF_Uniform(xValues(j))
                        Next
                    Catch ex As Exception
                        Exit Sub

                    End Try
                Case UCase("Beta")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Beta(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Beta(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Binomial")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Binomial(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Binomial(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                ' Distributions with three or four fitted parameters, such as this one, Gamma,
                ' Hyperbolic and Transformed Beta, pass them in fit-result order. A change to a
                ' fit's output order must be matched in its PDF call.
                Case UCase("Burr")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Burr(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Burr(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Cauchy")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Cauchy(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Cauchy(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Chi Square")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_ChiSquare(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_ChiSquare(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Erlang")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Erlang(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Erlang(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Exponential")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Exponential(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Exponential(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub

                    End Try

                Case UCase("F")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_F(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_F(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Gamma")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Gamma(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Gamma(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub

                    End Try

                Case UCase("Generalized Pareto")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_GeneralizedPareto(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_GeneralizedPareto(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Geometric")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Geometric(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Geometric(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Gumbel")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Gumbel(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Gumbel(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Hyperbolic")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Hyperbolic(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Hyperbolic(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2), TheoreticalDistributionParam(3))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Inverse Burr")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_InverseBurr(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_InverseBurr(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Inverse Gamma")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_InverseGamma(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_InverseGamma(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Inverse Gaussian")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_InverseGaussian(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_InverseGaussian(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Inverse Pareto")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_InversePareto(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_InversePareto(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Laplace")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Laplace(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Laplace(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Logarithmic")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Logarithmic(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Logarithmic(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Logistic")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Logistic(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Logistic(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Loglogistic")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_LogLogistic(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_LogLogistic(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Lognormal")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Lognormal(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Lognormal(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Maxwell")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Maxwell(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Maxwell(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Negative Binomial")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_NegativeBinomial(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_NegativeBinomial(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Normal")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Normal(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Normal(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Normal Inverse Gaussian")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_NormalInverseGaussian(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_NormalInverseGaussian(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2), TheoreticalDistributionParam(3))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Paralogistic")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Paralogistic(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Paralogistic(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Pareto")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Pareto(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Pareto(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Pert")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Pert(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            ' Unlike the other cases, the Pert density receives a fixed Long
                            ' literal as a fifth argument after the three fitted parameters.
                            Values(j) = XLLModule1.XLLContainer.sPDF_Pert(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2), 8348712389471288784L)
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Poisson")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Poisson(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            ' The Poisson density is called with an integer count, so each grid
                            ' point is converted with CInt. CInt uses banker's rounding: 2.4
                            ' becomes 2, 2.5 becomes 2 and 3.5 becomes 4. Neighbouring grid points
                            ' can therefore share the same probability.
                            Values(j) = XLLModule1.XLLContainer.sPDF_Poisson(CInt(xValues(j)), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Rayleigh")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Rayleigh(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Rayleigh(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Transformed Beta")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_TransformedBeta(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_TransformedBeta(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2), TheoreticalDistributionParam(3))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Transformed Gamma")
                    Try

                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_TransformedGamma(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_TransformedGamma(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next

                    Catch ex As Exception

                        Exit Sub
                    End Try

                Case UCase("Triangular")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Triangular(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Triangular(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("TStudent")
                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_TStudent(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_TStudent(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub

                    End Try
                Case UCase("TStudent Generalized")
                    Try

                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_TStudentGeneralized(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_TStudentGeneralized(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next

                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("TStudent Standardized")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_TStudentStandardized(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_TStudentStandardized(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try
                Case UCase("Wald")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Wald(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Wald(xValues(j), TheoreticalDistributionParam(0))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

                Case UCase("Weibull")

                    Try
                        TheoreticalDistributionParam = XLLModule1.XLLContainer.sFIT_Weibull(Observations)
                        For j As Integer = 0 To MaxDensityIndex
                            Values(j) = XLLModule1.XLLContainer.sPDF_Weibull(xValues(j), TheoreticalDistributionParam(0), TheoreticalDistributionParam(1), TheoreticalDistributionParam(2))
                        Next
                    Catch ex As Exception
                        Exit Sub
                    End Try

            End Select

            ' The fixed name "theoretical" is what the styling lines below use to look the series
            ' up again after it has been added.
            Dim s As New System.Windows.Forms.DataVisualization.Charting.Series("theoretical")

            s.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
            Dim ca As ChartArea = Graph.ChartAreas("AREA")
            ' The series is placed on the "AREA" chart area so the line shares axes with the
            ' histogram.
            s.ChartArea = "AREA"

            ' Adding the series after the Select ensures it is appended only when a density was
            ' computed. This keeps it the last series, which the removal step at the top relies
            ' on.
            Graph.Series.Add(s)
            Dim index As Integer = Graph.Series.Count

            ' Each point pairs the grid value from column 0 of the empirical density, used as X,
            ' with the theoretical density at that same row, used as Y. For example, row 3 plots
            ' (DensityValue(3, 0), Values(3)).
            For j As Integer = 0 To MaxDensityIndex
                Dim yValue As Double = DensityValue(j, 0)
                Dim xvalue As Double = Values(j)

                s.Points.AddXY(yValue, xvalue)

            Next
            ' The overlay is drawn as a 2-pixel black line with no markers and is hidden from the
            ' legend, so the chart is styled the same whichever distribution was chosen.
            Dim lineColor As Color = Color.Black
            Graph.Series("theoretical").IsVisibleInLegend = False
            Graph.Series("theoretical").Color = lineColor
            Graph.Series("theoretical").MarkerStyle = System.Windows.Forms.DataVisualization.Charting.MarkerStyle.None
            Graph.Series("theoretical").BorderWidth = 2
        Catch ex As Exception

        End Try

    End Sub
End Class
