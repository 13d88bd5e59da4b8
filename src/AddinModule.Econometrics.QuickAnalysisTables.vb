' Fills Windows Forms grids with econometric quick-analysis results and builds the table of
' actual, predicted and residual values, split at an in-sample index. The summary grid gets one
' column of statistics per series in globalEconometricsSeriesValues. The model grid gets the
' estimates table rounded to six decimals. The comparison grid gets one new row per call, holding
' the command text, a timestamp and the figures in globalForecastComparisonVector and
' globalModelComparisonVector. cEconometrics_GetActualPredictedResidualsINandOUTTable writes the
' forecast figures into globalForecastComparisonVector, so it must run before the comparison row
' is added for that row to carry them.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Globalization
Imports System.Math
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Windows
Imports System.Windows.Forms.DataVisualization.Charting
Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Econometrics Module Programming - Internal"

    ''' <summary>
    ''' Takes each series in turn, drops its missing values, summarises it and joins the summaries
    ''' side by side; the first summary is kept whole, while each later series adds only its last
    ''' column, so the leading columns appear once.
    ''' </summary>
    Public Sub cEconometrics_QuickAnalysisSeriesSummary(ByVal DataGridSummary As System.Windows.Forms.DataGridView, ByVal TransformationString As String)
        Try
            Dim sSummary(,) As Object = Nothing
            Dim concatenateData(,) As Object = Nothing
            Dim concatenateSummary(,) As Object = Nothing
            Dim tempA(,) As Object = Nothing
            'Loop through and find the summary statistics for each series, then append them into a super array
            For ii = 0 To UBound(globalEconometricsSeriesValues, 2)
                concatenateData = XLLContainer.sMxGetCol(globalEconometricsSeriesValues, ii + 1)

                'Remove missing values
                concatenateData = XLLContainer.sTimeSeriesMissingValuesOmit(concatenateData)

                ' A series with no usable values still gets a column of nine default missing
                ' values, so it is not dropped from the grid.
                If UBound(concatenateData, 1) >= 0 Then
                    sSummary = XLLContainer.sSummary(concatenateData, 8348712389471288784L)
                Else
                    'Special case. Put the default entries into the output array instead
                    sSummary = XLLContainer.sMxRepeat(globalExcelDefaultMissingValue, 9, 8348712389471288784L)
                End If

                If ii = 0 Then
                    concatenateSummary = sSummary
                Else
                    ' UBound + 1 is the last column under the one-based indexing, which keeps only
                    ' this series' values from its summary.
                    tempA = XLLContainer.sMxGetCol(sSummary, UBound(sSummary, 2) + 1)
                    concatenateSummary = XLLContainer.sMxBindCols(concatenateSummary, tempA, 8348712389471288784L)
                End If
            Next

            DataGridSummary.Rows.Clear()

            'Now find the size (columns) of the super array
            Dim ssCols As Integer = UBound(concatenateSummary, 2)

            'Add Columns adaptively (based on the number of columns needed to represent
            'the summary results
            DataGridSummary.ColumnCount = ssCols + 1
            DataGridSummary.Columns(0).Name = "Statistic"

            ' Two columns means a single series beside the statistic names; otherwise the six
            ' value columns take the names of the six-column table built by
            ' cEconometrics_GetActualPredictedResidualsINandOUTTable.
            If UBound(concatenateSummary, 2) = 1 Then
                DataGridSummary.Columns(1).Name = "Y"
            Else
                DataGridSummary.Columns(1).Name = "Actual (in sample)"
                DataGridSummary.Columns(2).Name = "Predicted (in sample)"
                DataGridSummary.Columns(3).Name = "Residual (in sample)"
                DataGridSummary.Columns(4).Name = "Actual (out of sample)"
                DataGridSummary.Columns(5).Name = "Predicted (out of sample)"
                DataGridSummary.Columns(6).Name = "Residual (out of sample)"
            End If

            'Add the rest of the results into the data grid
            Dim outputDGRowLoad(UBound(concatenateSummary, 2)) As Object
            Dim outputStringFormatter As Double = 0
            For i = 0 To UBound(concatenateSummary, 1)
                For j = 0 To UBound(concatenateSummary, 2)
                    ' Numbers are written with the invariant culture, so the decimal separator is
                    ' "." whatever the user's locale; non-numeric cells such as statistic names
                    ' pass through unchanged.
                    If XLLContainer.sIsNumber(concatenateSummary(i, j)) Then
                        outputStringFormatter = concatenateSummary(i, j)
                        outputDGRowLoad(j) = outputStringFormatter.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        outputDGRowLoad(j) = concatenateSummary(i, j)
                    End If
                Next

                DataGridSummary.Rows.Add(outputDGRowLoad)

            Next

        Catch ex As Exception
            ' Any failure leaves the grid empty rather than partly filled.
            DataGridSummary.Rows.Clear()
        End Try
    End Sub


    'Input - Estimates (3x4 object table)
    Public Sub cEconometrics_QuickAnalysisModelTable(ByVal ModelEstimationTable(,) As Object, ByVal DataGridModelTable As System.Windows.Forms.DataGridView)
        Try
            Dim tmp As Double = 0

            'Populate Model Data Output Table
            DataGridModelTable.Rows.Clear()

            If (Not IsNothing(ModelEstimationTable)) Then

                Dim intRows As Integer = UBound(ModelEstimationTable, 1)
                Dim intCols As Integer = UBound(ModelEstimationTable, 2)

                '   Populate the estimates on the form
                Dim outputDGRowLoad(intCols) As Object
                For i = 0 To intRows
                    For j = 0 To intCols
                        If XLLContainer.sIsNumber(ModelEstimationTable(i, j)) Then
                            tmp = Math.Round(ModelEstimationTable(i, j), 6)
                            outputDGRowLoad(j) = tmp.ToString(System.Globalization.CultureInfo.InvariantCulture)
                        Else
                            outputDGRowLoad(j) = ModelEstimationTable(i, j)
                        End If
                    Next

                    DataGridModelTable.Rows.Add(outputDGRowLoad)
                Next
            End If

        Catch ex As Exception
            DataGridModelTable.Rows.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one history row laid out as three metadata cells, then the forecast values, then the
    ''' model values, and sorts by the second column (Time) descending, so the newest run sits on
    ''' top; rows accumulate because the grid is not cleared.
    ''' </summary>
    Public Sub cEconometrics_QuickAnalysisSetModelComparisonVector(ByVal DataGridComparisonVec As System.Windows.Forms.DataGridView, ByVal TransformationString As String)
        Try
            Dim ModelComparisonVector() As Object = globalModelComparisonVector
            Dim ForecastComparisonVector() As Object = globalForecastComparisonVector

            Dim timeStamp As DateTime = DateTime.Now
            Dim nameArray(2) As String
            nameArray(0) = "Command"
            nameArray(1) = "Time"
            nameArray(2) = "Names"

            Dim meta(2) As Object

            meta(0) = TransformationString
            meta(1) = timeStamp
            meta(2) = Nothing

            'Bind the three arrays and then write them out into the Excel sheet
            Dim ModelComparisonVectorUBound As Integer = UBound(ModelComparisonVector, 1)
            Dim ForecastComparisonVectorUBound As Integer = UBound(ForecastComparisonVector, 1)
            Dim MetaUBound As Integer = UBound(meta, 1)
            ' Highest index of the combined row. With forecast UBound 2 and model UBound 4 this is
            ' 2 + 2 + 1 + 4 + 1 = 10: slots 0-2 are metadata, 3-5 forecast, 6-10 model.
            Dim arraySize As Integer = MetaUBound + ForecastComparisonVectorUBound + 1 + ModelComparisonVectorUBound + 1

            Dim outputArray(arraySize) As Object

            For i = 0 To MetaUBound
                outputArray(i) = meta(i)
            Next

            For i = 0 To ForecastComparisonVectorUBound
                ' Nothing entries, such as error measures with no data, leave an empty cell.
                If Not IsNothing(ForecastComparisonVector(i)) Then
                    Dim outputStringFormatter As Double = ForecastComparisonVector(i)
                    outputArray(MetaUBound + i + 1) = outputStringFormatter.ToString(System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next

            For i = 0 To ModelComparisonVectorUBound
                If Not IsNothing(ModelComparisonVector(i)) Then
                    Dim outputStringFormatter As Double = ModelComparisonVector(i)
                    outputArray(MetaUBound + i + 1 + ForecastComparisonVectorUBound + 1) = outputStringFormatter.ToString(System.Globalization.CultureInfo.InvariantCulture)
                End If
            Next

            DataGridComparisonVec.Rows.Add(outputArray)
            DataGridComparisonVec.Sort(DataGridComparisonVec.Columns(1), ListSortDirection.Descending)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns a table with one row per row of PredictedINandOUT and six columns: actual, predicted
    ''' and residual in sample (0-2), then the same three out of sample (3-5). Rows 0 to
    ''' nInSampleIndex are in sample, so FullTimeSeries must reach at least that index. E.g. with
    ''' prediction UBound 11, series UBound 9 and index 7: rows 0-7 fill columns 0-2, rows 8-9 fill
    ''' columns 3-5, and rows 10-11 carry only a predicted value in column 4.
    ''' </summary>
    Public Function cEconometrics_GetActualPredictedResidualsINandOUTTable(ByVal FullTimeSeries(,) As Object, ByVal PredictedINandOUT(,) As Object, ByVal nInSampleIndex As Integer)
        'Populates the Actual Predicted and Residual Grid View (This will be the in and out of sample table)

        'Rows are needed
        Dim numFullDataRows As Integer = UBound(PredictedINandOUT, 1)
        ' Out-of-sample actuals are read only up to the last row both arrays share.
        Dim numLeastCommonDataPoints As Integer = Math.Min(UBound(FullTimeSeries, 1), numFullDataRows)

        'Work through the for loop to get the output values
        'On the first for loop, use the actual time series
        Dim tempData(numFullDataRows, 5) As Object

        For i = 0 To nInSampleIndex
            tempData(i, 0) = FullTimeSeries(i, 0)
        Next

        For i = nInSampleIndex + 1 To numFullDataRows
            tempData(i, 0) = globalExcelDefaultMissingValue
        Next

        'Run the second for loop
        For i = 0 To nInSampleIndex
            tempData(i, 1) = PredictedINandOUT(i, 0)
        Next

        For i = nInSampleIndex + 1 To numFullDataRows
            tempData(i, 1) = globalExcelDefaultMissingValue
        Next

        'Run the third for loop
        For i = 0 To nInSampleIndex
            ' Residual is actual minus predicted, and it is missing whenever either side is
            ' missing.
            If XLLContainer.sIsExcelDefaultMissingValue(tempData(i, 1)) OrElse XLLContainer.sIsExcelDefaultMissingValue(tempData(i, 0)) Then
                tempData(i, 2) = globalExcelDefaultMissingValue
            Else
                tempData(i, 2) = tempData(i, 0) - tempData(i, 1)
            End If
        Next

        For i = nInSampleIndex + 1 To numFullDataRows
            tempData(i, 2) = globalExcelDefaultMissingValue
        Next

        'Run the next For loop - column index 3
        For i = 0 To nInSampleIndex
            tempData(i, 3) = globalExcelDefaultMissingValue
        Next

        For i = nInSampleIndex + 1 To numLeastCommonDataPoints
            tempData(i, 3) = FullTimeSeries(i, 0)
        Next

        For i = numLeastCommonDataPoints + 1 To numFullDataRows
            tempData(i, 3) = globalExcelDefaultMissingValue
        Next

        'Run the fourth for loop
        For i = 0 To nInSampleIndex
            tempData(i, 4) = globalExcelDefaultMissingValue
        Next

        For i = nInSampleIndex + 1 To numLeastCommonDataPoints
            tempData(i, 4) = PredictedINandOUT(i, 0)
        Next

        For i = numLeastCommonDataPoints + 1 To numFullDataRows
            ' Beyond the observed data the predictions are kept as pure forecasts, with no actual
            ' or residual beside them.
            tempData(i, 4) = PredictedINandOUT(i, 0)
        Next

        'Run the fifth For loop
        For i = 0 To nInSampleIndex
            tempData(i, 5) = globalExcelDefaultMissingValue
        Next

        For i = nInSampleIndex + 1 To numLeastCommonDataPoints
            If XLLContainer.sIsExcelDefaultMissingValue(tempData(i, 3)) OrElse XLLContainer.sIsExcelDefaultMissingValue(tempData(i, 4)) Then
                tempData(i, 5) = globalExcelDefaultMissingValue
            Else
                tempData(i, 5) = tempData(i, 3) - tempData(i, 4)
            End If
        Next

        For i = numLeastCommonDataPoints + 1 To numFullDataRows
            tempData(i, 5) = globalExcelDefaultMissingValue
        Next

        'Finally we need to populate the Forecast comparison vector as well
        globalForecastComparisonVectorLabel(0) = 1

        ' These start as Nothing and become numbers on the first addition, so they stay Nothing
        ' only when no out-of-sample residual is usable; that Nothing then shows as an empty cell
        ' in the comparison row.
        Dim Forecast_MAE As Object = Nothing
        Dim Forecast_MPE As Object = Nothing
        Dim Forecast_MSE As Object = Nothing
        Dim cntForecast_MSE_Summation As Integer = 0

        'Populate and return
        'Mean Absolute Error (Y is the Fit)
        For i = nInSampleIndex + 1 To numLeastCommonDataPoints
            If Not XLLContainer.sIsExcelDefaultMissingValue(tempData(i, 5)) Then
                cntForecast_MSE_Summation += 1
                Forecast_MAE += Math.Abs(tempData(i, 5))
                ' The percentage error is summed as a fraction of the actual value, e.g. residual
                ' 5 on actual 50 adds 0.1.
                Forecast_MPE += Math.Abs(tempData(i, 5) / tempData(i, 3))
                Forecast_MSE += tempData(i, 5) ^ 2
            End If
        Next

        If IsNothing(Forecast_MAE) Then
            globalForecastComparisonVector(0) = Nothing
        Else
            ' Each measure is averaged over the count of rows with a usable residual.
            globalForecastComparisonVector(0) = Forecast_MAE / cntForecast_MSE_Summation
        End If

        If IsNothing(Forecast_MPE) Then
            globalForecastComparisonVector(1) = Nothing
        Else
            globalForecastComparisonVector(1) = Forecast_MPE / cntForecast_MSE_Summation
        End If

        If IsNothing(Forecast_MSE) Then
            globalForecastComparisonVector(2) = Nothing
        Else
            ' Slot 2 holds the root of the mean squared error. E.g. residuals 3 and -4 give a sum
            ' of squares of 25, a mean of 12.5 and a stored value of about 3.536, while MAE is
            ' 3.5.
            globalForecastComparisonVector(2) = (Forecast_MSE / cntForecast_MSE_Summation) ^ 0.5
        End If


        ' No return type is declared, so callers receive the table as Object.
        Return tempData
    End Function

#End Region
End Class
