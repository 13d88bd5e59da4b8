' Fits ARIMA models to a worksheet range and lays the fit out as a labelled table. It also
' provides descriptive statistics, normality tests, information criteria, a kernel-density mode
' and a histogram. sTimeSeriesARIMA_Model differences the series, fits the model, then stacks a
' header block, a coefficient block and a fit-statistics block, each five columns wide. It also
' writes the shared globalArimaModel and globalModelComparisonVector, so
' sTimeSeriesARIMA_Predicted runs a fit first and then forecasts from the stored model. sSummary
' reuses sJarqueBera and sJarqueBeraPValue for each column, and sEmpiricalDensity rescales the
' counts produced by sHistogram.
Imports SAFE.SAFEEconometricsGlobals

Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports AddinExpress.RTD


Imports Extreme.Mathematics
Imports Extreme.Mathematics.Curves
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Statistics
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.TimeSeriesAnalysis

Partial Public Class XLLModule1
Inherits AddinExpress.MSO.ADXXLLModule

Partial Friend Class XLLContainer

#Region "ARIMA Model"

    Public Shared Function sTimeSeriesARIMA_Model(ByVal TimeSeries As Object(,), ByVal AR As Integer, ByVal I As Integer, ByVal MA As Integer)
        ' Create the array of prices
        ''''''''''''''''''''''''''''
        Dim NewSeries As New NumericalVariable("ts", SAFEExtreme.xFromObject2dToDouble1d(TimeSeries))

        If I > 0 Then
            NewSeries = TimeSeriesFunctions.Difference(NewSeries, I)
        End If

        ' The middle order is 0 because differencing has already been applied above.
        Dim model As New ArimaModel(NewSeries, AR, 0, MA)
        model.Compute()
        ' Length of a 2-D array counts every cell, so for a single row or column this is the last
        ' index of the differenced series. Example: 100 cells and I = 1 give 98, and the loops
        ' below read indices 0 through 98, which is 99 values.
        Dim TotalSampleLength As Integer = TimeSeries.Length - 1 - I

        ' Output
        ''''''''
        Dim output(,) As Object = Nothing

        Dim numParams As Integer
        Dim ParamsOutput(,) As Object
        Dim pValue As Double
        Dim pValues() As Double


        '---- Regression Summary
        numParams = model.Parameters.Count
        ' Row 0 holds headings, rows 1..numParams hold the parameters, and row numParams+1 holds a
        ' separator line.
        ParamsOutput = New Object(numParams + 1, 4) {}
        pValues = New Double(TotalSampleLength) {}
        ' Running maximum of the parameter p-values, later stored as
        ' globalModelComparisonVector(7).
        pValue = 0 'maximum p-value
        ' Shared state read by sTimeSeriesARIMA_Predicted; every call replaces it.
        globalArimaModel = model

        ParamsOutput(0, 0) = "Variable"
        ParamsOutput(0, 1) = "Coefficient"
        ParamsOutput(0, 2) = "Std. Error"
        ParamsOutput(0, 3) = "t-Statistic"
        ParamsOutput(0, 4) = "P-Value"

        Dim tmpString As String = Nothing

        For p As Integer = 1 To numParams
            tmpString = model.Parameters.Item(p - 1).Name
            ' Library names are relabelled: a name starting with mean in any case becomes C, and
            ' phi and theta prefixes become AR and MA, so phi1 turns into AR1. The length checks
            ' keep Substring from running past short names.
            If tmpString.Length >= 4 Then
                If UCase(tmpString.Substring(0, 4)) = "MEAN" Then tmpString = "C"
            End If
            If tmpString.Length >= 3 Then
                If tmpString.Substring(0, 3) = "phi" Then tmpString = tmpString.Replace("phi", "AR")
            End If
            If tmpString.Length >= 5 Then
                If tmpString.Substring(0, 5) = "theta" Then tmpString = tmpString.Replace("theta", "MA")
            End If
            ParamsOutput(p, 0) = tmpString
            ParamsOutput(p, 1) = model.Parameters.Item(p - 1).Value
            ParamsOutput(p, 2) = model.Parameters.Item(p - 1).StandardError
            ParamsOutput(p, 3) = model.Parameters.Item(p - 1).Statistic
            ParamsOutput(p, 4) = model.Parameters.Item(p - 1).PValue
            If ParamsOutput(p, 4) > pValue Then pValue = ParamsOutput(p, 4)
        Next p


        ' Five by five so it stacks with the other blocks: four label/value rows, then a separator
        ' row.
        Dim HeaderVector(,) As Object = New Object(4, 4) {}
        HeaderVector(0, 0) = "Model:"
        HeaderVector(1, 0) = "Dependent Variable:"
        HeaderVector(2, 0) = "Method:"
        HeaderVector(3, 0) = "Sample:"
        HeaderVector(0, 1) = "ARIMA(" & AR & "," & I & "," & MA & ")"
        HeaderVector(1, 1) = "Y"
        HeaderVector(2, 1) = "Maximum likelihood"
        HeaderVector(3, 1) = TotalSampleLength + 1

        For row = 0 To 3
            For column = 2 To 4
                HeaderVector(row, column) = ""
            Next column
        Next row



        '//// Setting break lines on regression vector
        ParamsOutput(numParams + 1, 0) = "====================="
        ' The rule under column 1 is at least 21 characters and widens to the model label, so it
        ' is never shorter than that label.
        ParamsOutput(numParams + 1, 1) = StrDup(Math.Max(HeaderVector(0, 1).ToString.Length, 21), "=")
        ParamsOutput(numParams + 1, 2) = "==========="
        ParamsOutput(numParams + 1, 3) = "====================="
        ParamsOutput(numParams + 1, 4) = "==========="

        HeaderVector(4, 0) = "====================="
        HeaderVector(4, 1) = StrDup(Math.Max(HeaderVector(0, 1).ToString.Length, 21), "=")
        HeaderVector(4, 2) = "==========="
        HeaderVector(4, 3) = "====================="
        HeaderVector(4, 4) = "==========="


        '=================================================
        '---- R-Squared Vector
        Dim rSquaredVector(,) As Object = New Object(6, 4) {}
        Dim sTot, rSquared, k, n As Double
        Dim adjRSquared, sampleMean As Double
        Dim durbinWatson, streg As Double


        ' Total sum of squares of the differenced series about its own mean, used by R-squared and
        ' by the F statistic.
        sTot = 0
        sampleMean = NewSeries.Mean
        For t As Integer = 0 To TotalSampleLength
            sTot = sTot + (NewSeries(t) - sampleMean) ^ 2
        Next t

        rSquared = 1 - model.ResidualSumOfSquares / sTot

        ' k counts the AR and MA terms plus one for the constant; n is the number of differenced
        ' observations.
        k = AR + MA + 1
        n = TotalSampleLength + 1
        ' Example: R-squared 0.5, k 3 and n 100 give 0.5 - 0.5 * 3 / 96 = 0.484375.
        adjRSquared = rSquared - (1 - rSquared) * (k / (n - k - 1))


        'Durbin-Watson
        durbinWatson = 0
        ' Starts at 1 because each term needs the previous residual. The sum of squared successive
        ' differences is divided by the residual sum of squares, giving values near 2 when
        ' residuals show no first-order autocorrelation.
        For t As Integer = 1 To TotalSampleLength
            durbinWatson = durbinWatson + (model.Residuals(t) - model.Residuals(t - 1)) ^ 2
        Next t
        durbinWatson = durbinWatson / model.ResidualSumOfSquares


        ' Explained sum of squares per parameter over residual sum of squares per remaining degree
        ' of freedom, using TotalSampleLength (n minus one). Example: sTot 200, RSS 100, numParams
        ' 3 and TotalSampleLength 99 give (100/3)/(100/96) = 32.
        streg = (sTot - model.ResidualSumOfSquares) / numParams / (model.ResidualSumOfSquares / (TotalSampleLength - numParams))


        '//// Setting strings on regression stats
        rSquaredVector(0, 0) = "R-Squared"
        rSquaredVector(1, 0) = "Adjusted R-Squared"
        rSquaredVector(2, 0) = "S.E. of regression"
        rSquaredVector(3, 0) = "Sum Squared Resid"
        rSquaredVector(4, 0) = "Log Likelihood"
        rSquaredVector(5, 0) = "F-Statistic"
        rSquaredVector(6, 0) = "Prob (F-Statistic)"

        rSquaredVector(0, 1) = rSquared
        rSquaredVector(1, 1) = adjRSquared
        rSquaredVector(2, 1) = Stats.StandardDeviation(model.Residuals)
        rSquaredVector(3, 1) = model.ResidualSumOfSquares
        rSquaredVector(4, 1) = model.GetLogLikelihood
        rSquaredVector(5, 1) = streg
        ' Upper-tail probability of the F value, using the same degrees of freedom as streg.
        rSquaredVector(6, 1) = 1 - sCDF_F(streg, numParams, TotalSampleLength - numParams)

        rSquaredVector(0, 3) = "Mean dependent var"
        rSquaredVector(1, 3) = "S.D. dependent var"
        rSquaredVector(2, 3) = "Akaike inf. criterion"
        rSquaredVector(3, 3) = "Corrected-AIC"
        rSquaredVector(4, 3) = "Bayesian inf. criterion"
        rSquaredVector(5, 3) = "Hannan-Quinn criterion"
        rSquaredVector(6, 3) = "Durbin-Watson stat"

        ' The model was built from NewSeries, so these describe the series after differencing.
        rSquaredVector(0, 4) = model.DependentVariable.Mean
        rSquaredVector(1, 4) = model.DependentVariable.StandardDeviation
        rSquaredVector(2, 4) = model.GetAkaikeInformationCriterion
        ' Corrected AIC and Hannan-Quinn are computed locally with numParams + 1 parameters and n
        ' observations; AIC and BIC come from the library.
        rSquaredVector(3, 4) = sCorrectedAkaikeInformationCriterion(model.GetLogLikelihood, numParams + 1, TotalSampleLength + 1)
        rSquaredVector(4, 4) = model.GetBayesianInformationCriterion
        rSquaredVector(5, 4) = sHannanQuinnInformationCriterion(model.GetLogLikelihood, numParams + 1, TotalSampleLength + 1)
        rSquaredVector(6, 4) = durbinWatson

        ' Empty cells
        For i = 0 To 6
            ' Column 2 is a blank spacer between the left and right label/value pairs.
            rSquaredVector(i, 2) = ""
        Next i
        '//////////////////////////////////////////////////

        output = sMxBindRows(HeaderVector, ParamsOutput, sMissing)
        ' All three blocks are five columns wide and are stacked in header, parameters, statistics
        ' order.
        output = sMxBindRows(output, rSquaredVector, sMissing)



        '//////////////////////////////////////////////////////////
        '---- Storing values on global vector

        For i = 0 To UBound(globalModelComparisonVector)
            ' Every slot is cleared first so values from an earlier fit do not remain beyond index
            ' 9.
            globalModelComparisonVector(i) = Nothing
        Next

        ' Layout: 0 R-squared, 1 adjusted R-squared, 2 AIC, 3 corrected AIC, 4 BIC, 5
        ' Hannan-Quinn, 6 F p-value, 7 largest parameter p-value, 8 parameter count, 9 S.E. of
        ' regression; the vector needs at least ten slots.
        globalModelComparisonVector(0) = rSquaredVector(0, 1)
        globalModelComparisonVector(1) = rSquaredVector(1, 1)
        globalModelComparisonVector(2) = rSquaredVector(2, 4)
        globalModelComparisonVector(3) = rSquaredVector(3, 4)
        globalModelComparisonVector(4) = rSquaredVector(4, 4)
        globalModelComparisonVector(5) = rSquaredVector(5, 4)
        globalModelComparisonVector(6) = rSquaredVector(6, 1)
        globalModelComparisonVector(7) = pValue
        globalModelComparisonVector(8) = numParams
        globalModelComparisonVector(9) = rSquaredVector(2, 1)

        Return output
    End Function

    ''' <summary>
    ''' Call order matters: the forecast reads globalArimaModel, which only the fit below sets.
    ''' </summary>
    Public Shared Function sTimeSeriesARIMA_Predicted(ByVal TimeSeries As Object(,), ByVal AR As Integer, ByVal I As Integer, ByVal MA As Integer, ByVal ForecastPeriods As Integer)

        ' Called for its side effect of storing the fitted model; the returned table is not used.
        Dim temp(,) As Object = sTimeSeriesARIMA_Model(TimeSeries, AR, I, MA)
        Dim output(,) As Object = Nothing

        output = SAFEExtreme.xGetARIMAPredictedINandOUT(globalArimaModel, ForecastPeriods)

        Return output
    End Function

    ''' <summary>
    ''' Computes N/6 * (S^2 + k^2/4) from population skewness and kurtosis, with N = UBound + 1.
    ''' Example: 60 values with S 0.5 and k 1 give 10 * (0.25 + 0.25) = 5.
    ''' </summary>
    Public Shared Function sJarqueBera(ByVal Sample As Double())
        Dim N As Integer = UBound(Sample) + 1
        Dim S As Double = Stats.PopulationSkewness(Sample)
        Dim k As Double = Stats.PopulationKurtosis(Sample)
        Dim output As Double
        output = (N / 6) * (S ^ 2 + 1 / 4 * k ^ 2)
        Return output
    End Function
    Public Shared Function sJarqueBeraPValue(ByVal Sample As Double())
        Dim output As Double
        Dim distribution As New Distributions.ChiSquareDistribution(2)

        Dim Jbstat As Double = sJarqueBera(Sample)

        ' Upper tail of a chi-square with 2 degrees of freedom. Example: a statistic of 5 gives
        ' exp(-2.5), about 0.082.
        output = 1 - distribution.LeftTailProbability(Jbstat)
        Return output
    End Function

    ''' <summary>
    ''' The statistic and p-value functions each build their own test from the sample, so asking for
    ''' both runs it twice.
    ''' </summary>
    Public Shared Function sAndersonDarling(ByVal Sample As Double())
        Dim NumVar As New NumericalVariable(Sample)
        Dim ADTest As New AndersonDarlingTest(NumVar)
        Dim output As Double
        output = ADTest.Statistic
        Return output
    End Function

    Public Shared Function sAndersonDarlingPValue(ByVal Sample As Double())
        Dim NumVar As New NumericalVariable(Sample)
        Dim ADTest As New AndersonDarlingTest(NumVar)
        Dim output As Double
        output = ADTest.PValue
        Return output
    End Function

    ''' <summary>
    ''' Example: log-likelihood -100 with 3 parameters gives 6 + 200 = 206.
    ''' </summary>
    Public Shared Function sAkaikeInformationCriterion(ByVal MaximumLoglikelihoodValue As Double, ByVal NumberOfParameters As Integer) As Double
        Return 2 * (NumberOfParameters) - 2 * MaximumLoglikelihoodValue
    End Function

    Public Shared Function sCorrectedAkaikeInformationCriterion(ByVal MaximumLoglikelihoodValue As Double, ByVal NumberOfParameters As Integer, ByVal SampleSize As Integer) As Double
        ' Adds 2k(k+1)/(n-k-1) to AIC; with lnL -100, k 3 and n 100 this is 206 + 24/96 = 206.25.
        ' The / operator divides as Double, so n = k + 1 yields infinity rather than an exception.
        Return sAkaikeInformationCriterion(MaximumLoglikelihoodValue, NumberOfParameters) + ((2 * NumberOfParameters * (NumberOfParameters + 1)) / (SampleSize - NumberOfParameters - 1))
    End Function

    Public Shared Function sHannanQuinnInformationCriterion(ByVal LogLikelihood As Double, ByVal NumberOfParameters As Integer, ByVal SampleSize As Integer) As Double
        ' Example: n 100 gives ln(ln 100), about 1.527, so 3 parameters add about 9.16.
        Return -2 * LogLikelihood + 2 * NumberOfParameters * Math.Log(Math.Log(SampleSize))
    End Function

#End Region

#Region "Statistics"
    ''' <summary>
    ''' Outputs a label column plus one value column per variable: fifteen statistic rows, then a
    ''' correlation matrix when there are two or more variables. ByCol False transposes first, so
    ''' rows become variables.
    ''' </summary>
    Public Shared Function sSummary(ByVal data As Object(,), Optional ByVal ByCol As Object = sMissing)

        If Not sIsMissing(ByCol) Then
            If ByCol = False Then
                data = Transpose(data)
            End If
        End If

        Dim columns As Integer = UBound(data, 2) + 1
        ' This is the last row index, not a count; Sample Size reports rows + 1.
        Dim rows As Integer = UBound(data, 1)

        Dim colVector(rows, 0) As Object
        Dim dblArray(rows) As Double
        Dim i, j As Integer

        ' Example: 3 columns give 14 + 3, so output is (17, 3), with rows 15 to 17 for
        ' correlations.
        Dim numStats = 14
        If columns >= 2 Then
            numStats = numStats + columns
        End If
        Dim output(numStats, columns) As Object

        j = 0
        ' c doubles as the output column, leaving column 0 for labels.
        For c = 1 To columns
            colVector = sMxGetCol(data, c)
            ' dblArray is reused for each column; every entry is overwritten before any statistic
            ' is computed.
            For i2 = 0 To rows
                dblArray(i2) = colVector(i2, 0)
            Next i2
            Dim newVariable As New NumericalVariable(dblArray)

            ' j restarts for each column, so each variable's values land on the same rows and the
            ' labels are rewritten identically.
            j = 0
            output(j, 0) = "Sample Size"
            output(j, c) = rows + 1

            j = j + 1
            output(j, 0) = "Mean"
            output(j, c) = Extreme.Statistics.Stats.Mean(dblArray)

            j = j + 1
            output(j, 0) = "Std Deviation"
            ' Each statistic is wrapped so that one failing computation shows NA instead of
            ' aborting the whole table.
            Try
                output(j, c) = Extreme.Statistics.Stats.PopulationStandardDeviation(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1
            output(j, 0) = "Skewness"
            Try
                output(j, c) = Extreme.Statistics.Stats.PopulationSkewness(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 4
            output(j, 0) = "Kurtosis"
            Try
                output(j, c) = Extreme.Statistics.Stats.PopulationKurtosis(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 5
            output(j, 0) = "Minimum"
            Try
                output(j, c) = Extreme.Mathematics.ArrayMath.Min(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 6
            output(j, 0) = "1st Quartile"
            Try
                output(j, c) = Extreme.Statistics.Stats.Percentile(dblArray, 25)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 7
            output(j, 0) = "Median"
            Try
                output(j, c) = Extreme.Statistics.Stats.Percentile(dblArray, 50)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 8
            output(j, 0) = "3rd Quartile"
            Try
                output(j, c) = Extreme.Statistics.Stats.Percentile(dblArray, 75)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 9
            output(j, 0) = "Maximum"
            Try
                output(j, c) = Extreme.Mathematics.ArrayMath.Max(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1 'j = 10
            output(j, 0) = "Normality tests:"
            Try
                output(j, c) = ""
            Catch ex As Exception
                output(j, c) = ""
            End Try

            j = j + 1
            output(j, 0) = "Anderson-Darling"
            ' One test object feeds both the statistic row and the p-value row.
            Dim test1 As New AndersonDarlingTest(newVariable)
            Try
                output(j, c) = test1.Statistic
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1
            output(j, 0) = "Anderson-Darling (p-value)"
            Try
                output(j, c) = test1.PValue
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1
            output(j, 0) = "Jarque-Bera"
            Try
                output(j, c) = sJarqueBera(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try

            j = j + 1
            output(j, 0) = "Jarque-Bera (p-value)"
            Try
                output(j, c) = sJarqueBeraPValue(dblArray)
            Catch ex As Exception
                output(j, c) = "NA"
            End Try
        Next c

        ' After the loop j is 14, so the correlation block starts on row 15, with the label only
        ' on its first row.
        If columns >= 2 Then
            Try
                Dim matData As DenseMatrix = SAFEExtreme.xToDenseMatrix(data)
                Dim corrMat = Extreme.Statistics.Stats.CorrelationMatrix(matData)

                For j1 = 0 To columns - 1
                    j = j + 1
                    For i = 0 To columns - 1
                        If j1 = 0 Then
                            output(j, 0) = "Correlation"
                        Else
                            output(j, 0) = ""
                        End If
                        ' corrMat is 0-based; the +1 skips the label column.
                        output(j, i + 1) = corrMat(j1, i)
                    Next i
                Next j1
            Catch ex As Exception
                ' On failure a single NA is written on the row after the last one filled.
                output(j + 1, 0) = "Correlation"
                output(j + 1, 1) = "NA"
            End Try
        End If
        Return output
    End Function

    ''' <summary>
    ''' Estimates the mode as the maximum of a kernel density fitted to data, found by Brent's
    ''' method.
    ''' </summary>
    Public Shared Function sMode(ByVal data() As Double) As Double

        Dim density As New KernelPdf()
        density.Samples = data

        Dim output As Double

        Dim sa1 As New Optimization.BrentOptimizer()
        sa1.ObjectiveFunction = New Func(Of Double, Double)(AddressOf density.EvaluatePdf)
        sa1.ExtremumType = Optimization.ExtremumType.Maximum
        ' The bracket search gets the fixed arguments 2 and 50, not values taken from data.
        sa1.FindBracket(2, 50)
        output = sa1.FindExtremum

        ' A converged maximum is returned as the mode.
        If sa1.Status = Algorithms.AlgorithmStatus.Converged Then
            Return output
        Else
            Return sa1.Status.ToString
        End If
    End Function

    ''' <summary>
    ''' Converts histogram counts into density points: x is the bin midpoint, and y is the count
    ''' divided by n and the bin width. Example: 100 values spanning 0 to 10 give 10 bins of width
    ''' 1, so a bin with 20 values gives 20 / 100 / 1 = 0.2.
    ''' </summary>
    Public Shared Function sEmpiricalDensity(ByVal Data As Double(,))
        Dim best As Double(,) = sHistogram(Data)
        ' The width comes from the first two upper edges, so at least two bins are needed, which
        ' takes at least four values (sqrt(3) rounds to 2).
        Dim bx As Double = best(1, 0) - best(0, 0)
        ' Data is read as a single row or column; n is the length of the longer dimension.
        Dim n As Integer = Math.Max(UBound(Data, 1), UBound(Data, 2)) + 1
        Dim tRows As Integer = UBound(best, 1)
        Dim tColumns As Integer = UBound(best, 2)
        Dim output(tRows, tColumns) As Object
        Dim i As Integer
        For i = 0 To tRows
            ' Stored edges are upper bounds, so subtracting half a width gives the midpoint.
            output(i, 0) = best(i, 0) - bx * 0.5
            output(i, 1) = best(i, 1) / n / bx
        Next i
        Return output
    End Function
    ''' <summary>
    ''' Counts a single row or column into round(sqrt(last index)) equal-width bins from the minimum
    ''' to the maximum. Returns bins by 2: column 0 holds each upper edge, column 1 the count.
    ''' </summary>
    Public Shared Function sHistogram(ByVal Data As Double(,))
        Dim rows As Integer = UBound(Data, 1)
        Dim columns As Integer = UBound(Data, 2)
        Dim tempVector() As Double = Nothing
        Dim k As Integer
        ' The longer dimension is read as the data, so either a row or a column works.
        If columns > rows Then
            ReDim tempVector(0 To columns)
            For k = 0 To columns
                tempVector(k) = Data(0, k)
            Next k
        Else
            ReDim tempVector(0 To rows)
            For k = 0 To rows
                tempVector(k) = Data(k, 0)
            Next k
        End If
        ' rows now holds the last index of tempVector, so the loops below run j from 1 to rows +
        ' 1.
        rows = Math.Max(columns, rows)
        'Define the number of bins (that is, bars)
        Dim numOfBins As Integer = CInt(Math.Round(Math.Pow(rows, 0.5), 0))
        Dim i As Integer
        Dim maxValue As Double
        Dim minValue As Double
        Dim range As Double
        Dim barSize As Double
        minValue = ArrayMath.Min(tempVector)
        maxValue = ArrayMath.Max(tempVector)
        range = maxValue - minValue
        barSize = range / numOfBins
        Dim interval(numOfBins - 1, 0 To 1) As Double
        For i = 1 To numOfBins
            ' Upper edge of bin i; the last edge equals maxValue up to rounding.
            interval(i - 1, 0) = minValue + barSize * i
        Next i
        'Compute the frequencies
        Dim counter As Double = 0
        Dim j As Integer
        For j = 1 To rows + 1
            ' The first bin is [min, edge], so the minimum is counted; later bins are (previous
            ' edge, edge]. Comparing at 6 decimals keeps floating-point drift in the edges from
            ' dropping the maximum out of the last bin.
            If Math.Round(tempVector(j - 1), 6) >= Math.Round(minValue, 6) And Math.Round(tempVector(j - 1), 6) <= Math.Round(interval(0, 0), 6) Then
                counter = counter + 1
            End If
            ' Rewritten on each pass; after the loop it holds the first bin's final count.
            interval(0, 1) = counter
        Next j
        For i = 2 To numOfBins
            ' The counter restarts for each bin because every bin rescans the whole vector.
            counter = 0
            For j = 1 To rows + 1
                If Math.Round(tempVector(j - 1), 6) <= Math.Round(interval(i - 1, 0), 6) And Math.Round(tempVector(j - 1), 6) > Math.Round(interval(i - 2, 0), 6) Then
                    counter = counter + 1
                End If
            Next j
            interval(i - 1, 1) = counter
        Next i
        Return interval
    End Function
#End Region

End Class
End Class
