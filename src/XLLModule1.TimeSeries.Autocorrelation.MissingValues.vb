' Turns worksheet ranges holding time series into new arrays for Excel: one-hot columns from
' categories, autocorrelation and partial autocorrelation with a Ljung-Box table, missing-value
' handling, price-to-return conversion and polynomial time-trend fits. Small helpers split a range
' into header row, time-stamp column and body. The missing-value routines use them to strip the
' header, transform the body and then put the header back on top. Missing cells are detected
' through sIsExcelDefaultMissingValue or through sIsNumber, depending on the routine. Trend
' routines build a design with sTimeSeriesTransform and fit it with
' sMultipleLinearRegression_Model; the predicting ones then read the shared
' globalMultipleLinearRegressionModel.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports SAFE.SAFEGeneralGlobals
Imports SAFE.SAFEGeneralFunctions
Imports SAFE.SAFEExcelFunctionHelpers
Imports SAFE.SAFEEconometricsGlobals
Imports SAFE.SAFEEconometricsFunctions
Imports SAFE.SAFEExtreme

Imports Extreme
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Extreme.Statistics
Imports Extreme.Numerics
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.Distributions


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

     ''' <summary>
     ''' Builds a dummy-variable matrix with one column per distinct non-missing category, sorted,
     ''' and a header row of category names. Row r+1 holds 1 where input r equals that column's
     ''' category and 0 elsewhere, while a missing input keeps the missing marker in every column.
     ''' For example, inputs red, blue, red give the columns blue and red, and the first data row is
     ''' 0, 1.
     ''' </summary>
     Public Shared Function sTimeSeries_CategoricalToNumerical(ByVal CategoricalTimeSeries() As Object) As Object
        Dim TMP(,) As Object
        Dim categories() As String
        Dim categoriesIncludingMisingValuesAsstr() As String
        Dim numRows As Integer = UBound(CategoricalTimeSeries)
        ' The string copy uses the same indices as the input so that later comparisons are string
        ' to string.
        ReDim categoriesIncludingMisingValuesAsstr(numRows)
        Dim numCategories As Integer
        Dim category As Object
        For r = 0 To numRows
            If sIsExcelDefaultMissingValue(CategoricalTimeSeries(r)) Then categoriesIncludingMisingValuesAsstr(r) = globalExcelDefaultMissingValue Else categoriesIncludingMisingValuesAsstr(r) = CategoricalTimeSeries(r)
        Next
        ' Missing markers are left out before Distinct, so they never become a category. OrderBy
        ' sorts strings, not numbers, so the categories 9 and 10 come out as 10, 9.
        categories = categoriesIncludingMisingValuesAsstr.Where(Function(s) (s <> globalExcelDefaultMissingValue)).Select(Function(s) s).Distinct.OrderBy(Function(o) o).ToArray

        ' numCategories is an upper bound, not a count: two categories give 1.
        numCategories = UBound(categories)

        ' One extra row is reserved for the header, so data row r lands at row r+1.
        ReDim TMP(numRows + 1, numCategories)
        For c = 0 To numCategories
            'here check if the category is numeric or text, if numeric enclose it in ""
            'so that the header is read as text
            Try
                ' CDbl serves only as a test: if it throws, the category is text and the catch
                ' branch stores it unquoted. The converted value itself is discarded.
                category = CDbl(categories(c))
                TMP(0, c) = Chr(34) & categories(c) & Chr(34)

            Catch ex As Exception
                TMP(0, c) = categories(c)
            End Try
            For r = 0 To numRows
                ' Missing rows are checked before the category comparison, so they never receive 0
                ' or 1.
                If sIsExcelDefaultMissingValue(categoriesIncludingMisingValuesAsstr(r)) Then
                    TMP(r + 1, c) = globalExcelDefaultMissingValue
                Else
                    If categoriesIncludingMisingValuesAsstr(r) = categories(c) Then
                        TMP(r + 1, c) = 1
                    Else
                        TMP(r + 1, c) = 0
                    End If
                End If
            Next
        Next
        Return TMP

    End Function

     ''' <summary>
     ''' Returns the sample autocorrelations as a single column, dropping the lag-zero term. The
     ''' range is first turned into Extreme missing values and flattened to one vector, and listwise
     ''' deletion then drops the missing entries before the function is computed.
     ''' </summary>
     Public Shared Function sTimeSeriesAutocorrelationFunction(ByVal TimeSeries(,) As Object, ByVal Order As Integer) As Object
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim ACF As Vector
        Dim ts As NumericalVariable = Nothing
        Dim TMP(,) As Object
        Dim TMP2(,) As Double = xFromExcelMissingValueToExtremeMissingValue(TimeSeries)

        Dim nVar As NumericalVariable = New NumericalVariable("ts", xFromDouble2dTo1d(TMP2))
        ' Listwise deletion is chosen here, so the mean passed as a fill value is not used to fill
        ' gaps.
        nVar.ProcessMissingValues(MissingValueAction.ListwiseDeletion, nVar.Mean)
        ACF = TimeSeriesAnalysis.TimeSeriesFunctions.AutocorrelationFunction(nVar, Order)
        ' The output has ACF.Length-1 rows because element 0 is skipped, so output row k holds lag
        ' k+1.
        ReDim TMP(ACF.Length - 2, 0)
        For i = 1 To ACF.Length - 1
            TMP(i - 1, 0) = ACF(i)
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Runs the same preparation as the autocorrelation function, then derives the partial
     ''' autocorrelations from the ACF vector and returns lags 1 onward as one column, leaving out
     ''' element 0.
     ''' </summary>
     Public Shared Function sTimeSeriesPartialAutocorrelationFunction(ByVal TimeSeries(,) As Object, ByVal Order As Integer) As Object
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim ACF As Vector
        Dim PACF As Vector
        Dim ts As NumericalVariable = Nothing
        Dim TMP(,) As Object
        Dim TMP2(,) As Double = xFromExcelMissingValueToExtremeMissingValue(TimeSeries)

        Dim nVar As NumericalVariable = New NumericalVariable("ts", xFromDouble2dTo1d(TMP2))
        nVar.ProcessMissingValues(MissingValueAction.ListwiseDeletion, nVar.Mean)
        ACF = TimeSeriesAnalysis.TimeSeriesFunctions.AutocorrelationFunction(nVar, Order)
        PACF = TimeSeriesAnalysis.TimeSeriesFunctions.PartialAutocorrelationFunction(ACF)
        ReDim TMP(PACF.Length - 2, 0)
        For i = 1 To PACF.Length - 1
            TMP(i - 1, 0) = PACF(i)
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Builds a correlogram table: a header row and then one row per lag with AC, PAC, the
     ''' cumulative Ljung-Box Q statistic and its upper-tail chi-square probability. Row i
     ''' corresponds to lag i, and row 0 carries the labels.
     ''' </summary>
     Public Shared Function sTimeSeriesCorrelogram(ByVal TimeSeries(,) As Object, ByVal Order As Integer) As Object
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim ACF As Vector
        Dim PACF As Vector
        Dim ts As NumericalVariable = Nothing
        Dim TMP(,) As Object
        Dim TMP2(,) As Double = xFromExcelMissingValueToExtremeMissingValue(TimeSeries)

        Dim nVar As NumericalVariable = New NumericalVariable("ts", xFromDouble2dTo1d(TMP2))
        nVar.ProcessMissingValues(MissingValueAction.ListwiseDeletion, nVar.Mean)

        ACF = TimeSeriesAnalysis.TimeSeriesFunctions.AutocorrelationFunction(nVar, Order)
        PACF = TimeSeriesAnalysis.TimeSeriesFunctions.PartialAutocorrelationFunction(ACF)

        Dim ljungBox As New LjungBoxTest(nVar, Order)
        ' T is the series length after missing values have been deleted, so gaps reduce the sample
        ' size used in Q.
        Dim T As Integer = nVar.Length
        Dim sumAutocorrelations(CInt(ACF.Length - 1)) As Double
        Dim ChiSqDist As New ChiSquareDistribution(CInt(ACF.Length - 1))

        ReDim TMP(CInt(ACF.Length - 1), 4)
        TMP(0, 0) = "Lag"
        TMP(0, 1) = "AC"
        TMP(0, 2) = "PAC"
        TMP(0, 3) = "Q-Stat"
        TMP(0, 4) = "Prob"


        ' Q at lag i is T(T+2) times the running sum of ACF(k)^2/(T-k) for k up to i. For example,
        ' with T=100 and ACF(1)=0.2, the sum is 0.04/99, about 0.000404, and Q is
        ' 100*102*0.000404, about 4.12.
        For i = 1 To ACF.Length - 1
            TMP(i, 0) = i
            TMP(i, 1) = ACF(i)
            TMP(i, 2) = PACF(i)
            ' The running sum restarts at lag 1 and then builds on the previous lag, so every row
            ' is cumulative.
            If i = 1 Then
                sumAutocorrelations(i) = ACF(i) ^ 2 / (T - i)
            Else
                sumAutocorrelations(i) = sumAutocorrelations(i - 1) + ACF(i) ^ 2 / (T - i)
            End If
            TMP(i, 3) = T * (T + 2) * sumAutocorrelations(i)
            ' The probability uses i degrees of freedom, which matches the number of lags summed
            ' into Q at that row.
            TMP(i, 4) = 1 - ChiSquareDistribution.DistributionFunction(TMP(i, 3), i)
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' arg must be a two-dimensional array, because both bounds are read. Cells that are not
     ''' flagged as missing are copied through unchanged.
     ''' </summary>
     Public Shared Function sReplaceAnyMissingValueToDefaultMissingValue(ByVal arg As Object) As Object
        'arg= array which may contain any missing value e.g. #NA, "", NA, etc
        'replace any missing value with defaultmissingvalue which is "*"

        Dim i As Integer
        Dim NR As Integer = UBound(arg)
        Dim NC As Integer = UBound(arg, 2)
        Dim TMP(,) As Object
        ReDim TMP(NR, NC)

        For i = 0 To NR
            For j = 0 To NC
                If sIsExcelDefaultMissingValue(arg(i, j)) Then TMP(i, j) = "*" Else TMP(i, j) = arg(i, j)
            Next
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Returns every row except row 0, with all columns kept, so the result has one row fewer than
     ''' the input.
     ''' </summary>
     Public Shared Function sTimeSeriesExcludeHeader(ByVal TimeSeries(,) As Object) As Object
        Dim i As Integer
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim TMP(,) As Object
        ReDim TMP(NR - 1, NC)
        For i = 1 To NR
            For j = 0 To NC
                TMP(i - 1, j) = TimeSeries(i, j)
            Next
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Returns row 0 alone as a one-row array with every column of the input.
     ''' </summary>
     Public Shared Function sTimeSeriesGetHeader(ByVal TimeSeries(,) As Object) As Object
        Dim i As Integer
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim TMP(,) As Object

        ReDim TMP(0, NC)
        For i = 0 To 0
            For j = 0 To NC
                TMP(i, j) = TimeSeries(i, j)
            Next
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Copies column 0 into a single column, skipping row 0 when FirstRowIsHeader is set.
     ''' </summary>
     Public Shared Function sTimeSeriesGetTimeStamp(ByVal TimeSeries(,) As Object, ByVal FirstRowIsHeader As Boolean) As Object
        Dim i, j As Integer
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim TMP(,) As Object
        Dim firstRow As Integer = 0
        If FirstRowIsHeader Then firstRow = 1
        ReDim TMP(NR - firstRow, 0)
        For i = firstRow To NR
            TMP(i - firstRow, 0) = TimeSeries(i, 0)
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Drops column 0, the time stamp, and shifts each remaining column one place to the left.
     ''' </summary>
     Public Shared Function sTimeSeriesExcludeTimeStamp(ByVal TimeSeries(,) As Object) As Object
        Dim i As Integer
        Dim NR As Integer = UBound(TimeSeries)
        Dim NC As Integer = UBound(TimeSeries, 2)
        Dim TMP(,) As Object
        ReDim TMP(NR, NC - 1)
        For i = 0 To NR
            For j = 1 To NC
                TMP(i, j - 1) = TimeSeries(i, j)
            Next
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Places the header row on top of the body. header must have at least as many columns as the
     ''' body, since only its row 0 is read, column by column.
     ''' </summary>
     Public Shared Function sTimeSeriesIncludeHeader(ByVal TimeSeriesWithoutHeader(,) As Object, ByVal header(,) As Object) As Object
        Dim i, j As Integer
        Dim NR As Integer = UBound(TimeSeriesWithoutHeader)
        Dim NC As Integer = UBound(TimeSeriesWithoutHeader, 2)
        Dim TMP(,) As Object
        ReDim TMP(NR + 1, NC)
        For j = 0 To NC
            TMP(0, j) = header(0, j)
        Next
        For i = 0 To NR
            For j = 0 To NC
                TMP(i + 1, j) = TimeSeriesWithoutHeader(i, j)
            Next
        Next
        Return TMP
    End Function

     ''' <summary>
     ''' Keeps only the rows where no column is flagged as missing, in their original order. The
     ''' rows are first copied into a full-size buffer and then trimmed to the number actually kept.
     ''' </summary>
     Public Shared Function sTimeSeriesMissingValuesOmit(ByVal TimeSeries(,) As Object) As Object
        Dim rowToKeep As Integer
        Dim numRows As Integer
        Dim numColumns As Integer
        Dim doNotDelete As Boolean
        Dim TMP(,) As Object = Nothing
        Dim TMP2(,) As Object = Nothing
        Dim TMP3(,) As Object = Nothing

        TMP = TimeSeries
        numRows = UBound(TMP)
        numColumns = UBound(TMP, 2)
        doNotDelete = True
        ReDim TMP2(numRows, numColumns)
        rowToKeep = 0
        For r = 0 To numRows
            doNotDelete = True
            For c = 0 To numColumns

                ' A single missing cell is enough to drop the whole row, including its time stamp
                ' and header cells if they are present.
                If sIsExcelDefaultMissingValue(TMP(r, c)) Then doNotDelete = False
            Next
            If doNotDelete Then
                For c = 0 To numColumns
                    TMP2(rowToKeep, c) = TMP(r, c)
                Next
                rowToKeep = rowToKeep + 1
            End If
        Next
        ' rowToKeep becomes an upper bound here. When no row survives it is -1, and the trimmed
        ' array is left with zero rows.
        rowToKeep = rowToKeep - 1

        ReDim TMP3(rowToKeep, numColumns)

        For r = 0 To rowToKeep
            For c = 0 To numColumns
                TMP3(r, c) = TMP2(r, c)
            Next
        Next
        Return TMP3
    End Function

     ''' <summary>
     ''' Fills gaps by carrying each column's last numeric value forward. Rows before the first row
     ''' whose columns are all numeric are dropped, because they have no earlier value to copy. For
     ''' example, the rows (*,1), (2,3), (4,*) give (2,3), (4,3).
     ''' </summary>
     Public Shared Function sTimeSeriesMissingValuesRepeatLastValue(ByVal TimeSeries(,) As Object, ByVal FirstRowIsHeader As Boolean) As Object
        Dim numColumns As Integer
        Dim numRows As Integer
        Dim firstRowWithAllValidValues As Integer
        Dim doHaveValidValues As Boolean
        Dim TimeSeriesHeader(,) As Object = Nothing
        Dim TimeSeriesWithoutHeader(,) As Object = Nothing
        Dim TMP(,) As Object
        Dim TMP2(,) As Object

        'get header (custom) if any
        If FirstRowIsHeader Then
            TimeSeriesHeader = sTimeSeriesGetHeader(TimeSeries)
            TimeSeriesWithoutHeader = sTimeSeriesExcludeHeader(TimeSeries)
        Else
            TimeSeriesWithoutHeader = TimeSeries
        End If

        numRows = UBound(TimeSeriesWithoutHeader)
        numColumns = UBound(TimeSeriesWithoutHeader, 2)

        doHaveValidValues = True
        'retrieve the first row with all valid values
        firstRowWithAllValidValues = -1
        ' The counter starts at -1 and is raised before the exit test, so it ends at the index of
        ' the first fully numeric row. If no row qualifies, it ends at the last row.
        For r = 0 To numRows
            doHaveValidValues = True
            For c = 0 To numColumns
                If Not sIsNumber(TimeSeriesWithoutHeader(r, c)) Then doHaveValidValues = False
            Next
            firstRowWithAllValidValues = firstRowWithAllValidValues + 1
            If doHaveValidValues Then Exit For
        Next
        'now we can repeat values from the past if any invalid next observation is found
        '(of course, the operation is void if the first row already has any invalid value )
        ReDim TMP(numRows - firstRowWithAllValidValues, numColumns)
        For c = 0 To numColumns
            ' The starting row is copied as it stands, so the carry-forward below always has a
            ' previous value to read.
            TMP(0, c) = TimeSeriesWithoutHeader(firstRowWithAllValidValues, c)
        Next

        For r = firstRowWithAllValidValues + 1 To numRows
            For c = 0 To numColumns
                ' Output row r-first takes the value from the output row above it, not from the
                ' input, so a run of gaps repeats the same earlier value.
                If sIsNumber(TimeSeriesWithoutHeader(r, c)) Then TMP(r - firstRowWithAllValidValues, c) = TimeSeriesWithoutHeader(r, c) Else TMP(r - firstRowWithAllValidValues, c) = TMP(r - firstRowWithAllValidValues - 1, c)
            Next
        Next
        If FirstRowIsHeader = False Then
            Return TMP
        Else
            TMP2 = sTimeSeriesIncludeHeader(TMP, TimeSeriesHeader)
            Return TMP2
        End If

    End Function

     ''' <summary>
     ''' Replaces every non-numeric body cell with ValueForMissingValues and keeps all rows,
     ''' stripping the header before the test and reattaching it afterwards.
     ''' </summary>
     Public Shared Function sTimeSeriesMissingValuesReplaceWithValue(ByVal TimeSeries(,) As Object, ByVal FirstRowIsHeader As Boolean, ByVal ValueForMissingValues As Double) As Object
        Dim numColumns As Integer
        Dim numRows As Integer
        Dim firstRowToKeep As Integer
        Dim doHaveValidValues As Boolean
        Dim TimeSeriesHeader(,) As Object = Nothing
        Dim TimeSeriesWithoutHeader(,) As Object = Nothing
        Dim TMP(,) As Object
        Dim TMP2(,) As Object

        'get header (custom) if any
        If FirstRowIsHeader Then
            TimeSeriesHeader = sTimeSeriesGetHeader(TimeSeries)
            TimeSeriesWithoutHeader = sTimeSeriesExcludeHeader(TimeSeries)
        Else
            TimeSeriesWithoutHeader = TimeSeries
        End If

        numRows = UBound(TimeSeriesWithoutHeader)
        numColumns = UBound(TimeSeriesWithoutHeader, 2)

        firstRowToKeep = 0
        doHaveValidValues = True
        ' firstRowToKeep stays 0, so the output has exactly as many rows as the body.
        ReDim TMP(numRows - firstRowToKeep, numColumns)
        For c = 0 To numColumns
            ' Row 0 follows the same rule as the loop below it.
            If sIsNumber(TimeSeriesWithoutHeader(firstRowToKeep, c)) Then TMP(0, c) = TimeSeriesWithoutHeader(firstRowToKeep, c) Else TMP(0, c) = ValueForMissingValues
        Next

        For r = firstRowToKeep + 1 To numRows
            For c = 0 To numColumns
                If sIsNumber(TimeSeriesWithoutHeader(r, c)) Then TMP(r - firstRowToKeep, c) = TimeSeriesWithoutHeader(r, c) Else TMP(r - firstRowToKeep, c) = ValueForMissingValues
            Next
        Next
        If FirstRowIsHeader = False Then
            Return TMP
        Else
            TMP2 = sTimeSeriesIncludeHeader(TMP, TimeSeriesHeader)
            Return TMP2
        End If
    End Function

     ''' <summary>
     ''' Converts a price table into one-period returns, with output row r-1 taken from input rows
     ''' r-1 and r. If the first letter of ContinuousOrSimple is S, the return is P(t)/P(t-1)-1; any
     ''' other letter gives the natural log of the ratio. Prices 100 and 110 give 0.1 in the first
     ''' case and about 0.0953 in the second.
     ''' </summary>
     Public Shared Function sTimeSeriesReturnsFromPrices(ByVal TimeSeries(,) As Object, ByVal FirstRowIsHeader As Boolean, ByVal FirstColumnIsTimeStamp As Boolean, ByVal ContinuousOrSimple As String) As Object
        Dim numColumns As Integer
        Dim numRows As Integer
        Dim firstRowTimeSeriesToWorkWith As Integer = 0
        Dim firstColumnTimeSeriesToWorkWith As Integer = 0
        Dim computeSimpleReturns As Boolean = True
        Dim TMP(,) As Object

        'FirstRowTimeSeriesToWorkWith and FirstColumnTimeSeriesToWorkWith are = 0 or = 1, where:
        '0 means: first row/ first column holds prices
        '1 means: do not consider first row/ first column (it is a header/ timestamp)

        'continuous return is defined as log(P(t)/P(t-1))
        'simple return is defined as P(t)/P(t-1)-1

        If UCase(ContinuousOrSimple).Substring(0, 1) = "S" Then computeSimpleReturns = False
        ' The four tests cover every combination of the two flags, so exactly one of them sets
        ' both offsets.
        If FirstRowIsHeader And FirstColumnIsTimeStamp Then
            firstRowTimeSeriesToWorkWith = 1
            firstColumnTimeSeriesToWorkWith = 1
        End If
        If FirstRowIsHeader And Not FirstColumnIsTimeStamp Then
            firstRowTimeSeriesToWorkWith = 1
            firstColumnTimeSeriesToWorkWith = 0
        End If
        If Not FirstRowIsHeader And FirstColumnIsTimeStamp Then
            firstRowTimeSeriesToWorkWith = 0
            firstColumnTimeSeriesToWorkWith = 1
        End If
        If Not FirstRowIsHeader And Not FirstColumnIsTimeStamp Then
            firstRowTimeSeriesToWorkWith = 0
            firstColumnTimeSeriesToWorkWith = 0
        End If

        numRows = UBound(TimeSeries)
        numColumns = UBound(TimeSeries, 2)
        ' The output has one row fewer than the input, because the first price row has no
        ' predecessor.
        ReDim TMP(numRows - 1, numColumns)
        ' With a header, the loop starts at input row 2, so output row 0 is left for the header
        ' copied below and the header is never divided.
        For r = 1 + firstRowTimeSeriesToWorkWith To numRows
            For c = 0 + firstColumnTimeSeriesToWorkWith To numColumns
                If computeSimpleReturns = False Then
                    TMP(r - 1, c) = (TimeSeries(r, c) / TimeSeries(r - 1, c)) - 1
                Else
                    TMP(r - 1, c) = Math.Log(TimeSeries(r, c) / TimeSeries(r - 1, c))
                End If
            Next
        Next
        ' The header is copied over the whole of output row 0, including the time-stamp column.
        If firstRowTimeSeriesToWorkWith = 1 Then
            For c = 0 To numColumns
                TMP(0, c) = TimeSeries(0, c)
            Next
        End If
        If firstColumnTimeSeriesToWorkWith = 1 Then
            ' The time stamp for each return is taken from the later of its two price rows.
            For r = 1 + firstRowTimeSeriesToWorkWith To numRows
                TMP(r - 1, 0) = TimeSeries(r, 0)
            Next
        End If
        Return TMP
    End Function

      ''' <summary>
      ''' Fits Y on a constant and TIME and returns the fitted values, plus forecasts when
      ''' ForecastPeriods is positive. Each forecast row sets the constant to 1 and TIME to the row
      ''' count plus r+1: a 10-row series has UBound 9, so it gets 11, 12 and so on.
      ''' </summary>
      Public Shared Function sTimeSeriesLinearTimeTendency_Predicted(ByVal TimeSeries(,) As Object, ByVal ForecastPeriods As Integer) As Object
        Dim TMP(,) As Object
        Dim TMP2(,) As Object
        Dim MLinearModel(,) As Object
        'TimeSeries has NumSeries = 1

        'get TMP, which is the model: Y = C + T(t), with timeseries
        Dim ModelEquation As String = "Y = C + TIME"
        TMP = sTimeSeriesTransform(TimeSeries, ModelEquation)

        MLinearModel = sMultipleLinearRegression_Model(TMP, "Y", "C", "TIME")

        If ForecastPeriods > 0 Then
            ReDim TMP2(ForecastPeriods - 1, 1)
            For r = 0 To ForecastPeriods - 1
                '"C",
                TMP2(r, 0) = 1
                '"TIME"
                TMP2(r, 1) = UBound(TimeSeries) + 1 + r + 1
            Next
            ' The predictions read the shared globalMultipleLinearRegressionModel, not
            ' MLinearModel, so they depend on that global's state after the fitting call above.
            TMP = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, TMP2)
        Else
            ' Passing Nothing asks for in-sample predictions only.
            TMP = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
        End If

        Return TMP
    End Function


      ''' <summary>
      ''' Fits Y on a constant, TIME and TIME squared, and returns the model output. ForecastPeriods
      ''' is not read.
      ''' </summary>
      Public Shared Function sTimeSeriesQuadraticTimeTendency_Model(ByVal TimeSeries(,) As Object, ByVal ForecastPeriods As Integer) As Object
        Dim TMP(,) As Object
        Dim TMP2(,) As Object
        'TimeSeries has NumSeries = 1

        'get TMP, which is the model: Y = C + T(t), with timeseries
        Dim ModelEquation As String = "Y = C + TIME+TIME[SQUARE]"
        TMP2 = sTimeSeriesTransform(TimeSeries, ModelEquation)

        TMP = sMultipleLinearRegression_Model(TMP2, "Y", "C", "TIME", "TIME[SQUARE]")

        Return TMP
    End Function

      ''' <summary>
      ''' Uses the quadratic trend version of the linear prediction routine. Each forecast row holds
      ''' 1, t and t squared, with t continuing past the series length: a 10-row series gives 11 and
      ''' 121 in the first row.
      ''' </summary>
      Public Shared Function sTimeSeriesQuadraticTimeTendency_Predicted(ByVal TimeSeries(,) As Object, ByVal ForecastPeriods As Integer) As Object
        Dim TMP(,) As Object
        Dim TMP2(,) As Object
        Dim MLinearModel(,) As Object
        'TimeSeries has NumSeries = 1

        'get TMP, which is the model: Y = C + T(t), with timeseries
        Dim ModelEquation As String = "Y = C + TIME +TIME[SQUARE]"
        TMP = sTimeSeriesTransform(TimeSeries, ModelEquation)

        MLinearModel = sMultipleLinearRegression_Model(TMP, "Y", "C", "TIME", "TIME[SQUARE]")

        If ForecastPeriods > 0 Then
            ReDim TMP2(ForecastPeriods - 1, 2)
            For r = 0 To ForecastPeriods - 1
                '"C",
                TMP2(r, 0) = 1
                '"TIME"
                TMP2(r, 1) = UBound(TimeSeries) + 1 + r + 1
                '"TIME[SQUARE]"
                TMP2(r, 2) = (UBound(TimeSeries) + 1 + r + 1) ^ 2
            Next
            ' As in the linear case, the predictions come from the shared global model set after
            ' the fit above.
            TMP = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, TMP2)
        Else
            TMP = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
        End If

        Return TMP
    End Function

      ''' <summary>
      ''' Fits Y on a constant, TIME, TIME squared and TIME cubed, and returns the model output.
      ''' ForecastPeriods is not read here either.
      ''' </summary>
      Public Shared Function sTimeSeriesCubicTimeTendency_Model(ByVal TimeSeries(,) As Object, ByVal ForecastPeriods As Integer) As Object
        Dim TMP(,) As Object
        Dim TMP2(,) As Object
        'TimeSeries has NumSeries = 1

        'get TMP, which is the model: Y = C + T(t), with timeseries
        Dim ModelEquation As String = "Y = C + TIME+TIME[SQUARE]+TIME[POWER(3)]"
        TMP2 = sTimeSeriesTransform(TimeSeries, ModelEquation)

        TMP = sMultipleLinearRegression_Model(TMP2, "Y", "C", "TIME", "TIME[SQUARE]", "TIME[POWER(3)]")

        Return TMP
    End Function
    End Class

End Class
