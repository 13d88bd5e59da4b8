' Adds to the add-in module the routine behind a quick econometric analysis of the columns
' selected in Excel. Data starts in the series table held in
' globalcColumnSeriesFromRange_TimeSeriesTable and is copied into a 0-based table. That copy is
' cut into an estimation window, an optional forecast window and an actuals table, then sent to
' one branch: a plain copy, a series transformation, a regression named by TypeRegression, or a
' forecast model named in the formula. Fitting is done by XLLContainer functions, and the
' xGet…PredictedINandOUT helpers read the fitted model from shared globals such as
' globalMultipleLinearRegressionModel and globalArimaModel, so each fitting call runs before its
' prediction. Results and plot selectors are left in globals, and the chart and grid routines are
' then called with only their target controls.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports Extreme.Statistics
Imports Extreme.Statistics.Tests
Imports Extreme.Statistics.ContinuousDistributions
Imports System.Drawing.Color
Imports Extreme.Statistics.Distributions
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Runs one quick analysis on the series table. It cuts an estimation window and an optional
    ''' forecast window from the table, picks a branch from the normalized TransformationString, and
    ''' fits or forecasts. It then stores the result in the econometrics globals and fills whichever
    ''' charts and grids were passed. InSampleMinInSampleMaxForecastPercentual needs three entries:
    ''' window start, estimation end and forecast end, each a percent of the last row index. Every
    ''' exception inside the Try is caught and its message shown, so a failing step ends the run before
    ''' the plotting calls.
    ''' </summary>
    Sub cRunEconometricsQuickAnalysis(ByVal GetSeriesFromSpreadsheat As Boolean, ByVal ProcessTransformationText As Boolean, ByVal QuickAnalysisNumber As Integer, ByVal InSampleMinInSampleMaxForecastPercentual() As Double, Optional ByVal TransformationString As String = Nothing, Optional ByVal TypeRegression As String = Nothing, Optional ByVal ChartEconometricsLine1 As Chart = Nothing, Optional ByVal ChartEconometricsHistogram1 As Chart = Nothing, Optional ByVal ChartEconometricsCorrelogram1 As Chart = Nothing, Optional ByVal ChartEcometricsBoxPlot1 As Chart = Nothing, Optional ByVal DataGridViewEconometricsSummary1 As DataGridView = Nothing, Optional ByVal DataGridViewEconometricModelComparison1 As DataGridView = Nothing, Optional ByVal DataGridViewEconometricsModelTable1 As DataGridView = Nothing)

        ' Both comparison vectors are emptied at the very start of every run, before anything
        ' inside the Try can fail. A run that throws therefore leaves them empty instead of
        ' holding entries from an earlier analysis. Their sizes are unchanged; only each entry is
        ' set to Nothing.
        For i As Integer = 0 To UBound(globalModelComparisonVector) Step 1
            globalModelComparisonVector(i) = Nothing
        Next

        For i As Integer = 0 To UBound(globalForecastComparisonVector) Step 1
            globalForecastComparisonVector(i) = Nothing
        Next

        ' Despite its name this is a local variable. Every branch of the Select Case leaves its
        ' final table here, and it is copied to globalEconometricsSeriesValues just before the
        ' charts and grids are filled.
        Dim globalEconometricModelTable As Object(,) = Nothing
        Dim quickAnalysisNumberBool As Boolean = Nothing

        ' Declared outside the Try so that the Finally block can still see it and release the COM
        ' reference to the Excel selection, whether or not the run succeeds.
        Dim rng As Microsoft.Office.Interop.Excel.Range = Nothing

        ' Prefixes that send a formula to the forecast-model branch. Matching compares only the
        ' start of the normalized formula, so each name must be followed directly by "(". For
        ' example "AR(2)" matches "AR(" but not "ARIMA(", because the third characters differ. The
        ' text after the parenthesis is parsed separately inside each branch.
        Dim cRunEconometricsQuickAnalysis_TempArray As String() = {"ARIMA(", "AR(", "MA(", "GARCH(", "HOLT-WINTERS_ADDITIVE(", "HOLT-WINTERS_MULTIPLICATIVE(", "HOLT-WINTERS_EXPONENTIALSMOOTHING(", "FORECASTLASTVALUE(", "FORECASTHISTORICALMEAN(", "MOVINGAVERAGE(", "LINEARTIMETENDENCY(", "QUADRATICTIMETENDENCY(", "CUBICTIMETENDENCY("}

        ' Upper bound of the prefix array, 12 for its 13 entries; the matching loop below runs to
        ' it inclusively.
        Dim globalQuickAnalysisModelsVectorLengthTemp As Integer = UBound(cRunEconometricsQuickAnalysis_TempArray)

        Dim localQuickAnalysisGetDefaultSeriesVectors As Boolean = Nothing
        Dim localGetParametersFromModelString_ProcessTransformationText As Boolean = Nothing
        ' Receives the model summary table returned by the fitting calls and is passed to the
        ' model-table grid at the end. Branches that make no fitted model object leave it Nothing:
        ' plain copy, simple transformation, Holt-Winters, last value, historical mean and moving
        ' average.
        Dim newModel As Object(,) = Nothing

        Dim globalQuickAnalysisTransformationString As String = Nothing

        ' Filled by each model branch with in-sample fitted values followed by any out-of-sample
        ' predictions, and then handed to cEconometrics_GetActualPredictedResidualsINandOUTTable.
        Dim predictedTable As Object(,) = Nothing

        Dim cQuickAnalysisType As Integer = Nothing

        ' The formula is normalized before any test: it is uppercased, and all spaces, CR-LF pairs
        ' and tabs are removed. Written as "ar (2)" or as "AR(2)", it therefore picks the same
        ' branch. Later comparisons such as "Y[]" and the uppercase prefix table rely on this.
        TransformationString = UCase(TransformationString)
        TransformationString = TransformationString.Replace(" ", "")
        TransformationString = TransformationString.Replace(Environment.NewLine, "")
        TransformationString = TransformationString.Replace(ControlChars.Tab, "")

        ' A formula that starts with "=" gets the dependent name Y added in front, so "=C+X1"
        ' becomes "Y=C+X1". The length test comes first and AndAlso short-circuits, so an empty
        ' formula never reaches Substring.
        If Not TransformationString.Length < 1 AndAlso TransformationString.Substring(0, 1) = "=" Then TransformationString = "Y" & TransformationString

        Try
            ' Reading the selection inside the Try means a failure here is reported by the message
            ' box like any other step, and rng stays Nothing so the Finally block has nothing to
            ' release.
            rng = ExcelApp.Selection

            ' When the flag is False nothing is read from the sheet, and the run reuses whatever
            ' table an earlier call left in the global. That table must already have been filled
            ' at least once.
            If GetSeriesFromSpreadsheat = True Then cColumnSeriesFromRange(rng)

            ' The source table is read from index 1 in both dimensions, so its upper bounds equal
            ' the row and column counts. For example, bounds (101, 3) mean 101 rows of 3 series.
            Dim globalTimeSeriesLength As Integer = UBound(globalcColumnSeriesFromRange_TimeSeriesTable)
            Dim globalTimeSeriesNumber As Integer = UBound(globalcColumnSeriesFromRange_TimeSeriesTable, 2)

            Dim globalEconometricModelTable_Temp As Object(,)

            ' The copy is 0-based: source row k and column j land at (k - 1, j - 1). Every window
            ' below indexes this copy, so its last row index is globalTimeSeriesLength - 1.
            ReDim globalEconometricModelTable_Temp(globalTimeSeriesLength - 1, globalTimeSeriesNumber - 1)

            For k As Integer = 1 To globalTimeSeriesLength Step 1
                For j As Integer = 1 To globalTimeSeriesNumber Step 1
                    globalEconometricModelTable_Temp(k - 1, j - 1) = globalcColumnSeriesFromRange_TimeSeriesTable(k, j)
                Next
            Next

            ' Each percentage scales the last row index, and the Double result is narrowed to
            ' Integer, which rounds to nearest with ties to even. With 101 rows the last index is
            ' 100, so percents 10, 80 and 100 give inSampleMin 10, inSampleMax 80 and
            ' forecastLength 100. The third value is an end row index, not a count, and a percent
            ' above 100 points past the data.
            Dim inSampleMin As Integer = (globalTimeSeriesLength - 1) * InSampleMinInSampleMaxForecastPercentual(0) / 100

            Dim inSampleMax As Integer = (globalTimeSeriesLength - 1) * InSampleMinInSampleMaxForecastPercentual(1) / 100

            Dim forecastLength As Integer = (globalTimeSeriesLength - 1) * InSampleMinInSampleMaxForecastPercentual(2) / 100

            Dim tempModelTable As Object(,)
            ' The estimation window is rows inSampleMin to inSampleMax inclusive, rebased to start
            ' at row 0. In the example, rows 10 to 80 become 71 rows indexed 0 to 70. It needs
            ' inSampleMax to be no lower than inSampleMin.
            ReDim tempModelTable(inSampleMax - inSampleMin, globalTimeSeriesNumber - 1)

            For k As Integer = inSampleMin To inSampleMax Step 1
                For j As Integer = 0 To globalTimeSeriesNumber - 1 Step 1
                    tempModelTable(k - inSampleMin, j) = globalEconometricModelTable_Temp(k, j)
                Next
            Next

            ' Last index of the estimation window, 70 in the example. It marks the split between
            ' in-sample and out-of-sample rows in the actual and fitted tables, and it is the base
            ' from which forecast time steps are numbered.
            Dim inSampleMaxSizeForwardStartIndex As Integer = UBound(tempModelTable)
            'forecast part of the input time series vector
            Dim forecastEnd As Integer = -1
            ' Stays Nothing when there is no forecast window. forecastEnd then stays -1, and every
            ' branch tests forecastEnd > -1 before touching this table.
            Dim forecastModelTable As Object(,) = Nothing
            ' Or evaluates both sides. A forecast window is built whenever its end row lies past
            ' the estimation end, or the estimation window stops before the last data row.
            If forecastLength - inSampleMax > 0 Or inSampleMax < globalTimeSeriesLength - 1 Then
                ' Forecast rows run from inSampleMax + 1 to forecastLength, rebased to 0. In the
                ' example, rows 81 to 100 give 20 rows indexed 0 to 19.
                ReDim forecastModelTable(forecastLength - inSampleMax - 1, globalTimeSeriesNumber - 1)
                For k As Integer = inSampleMax + 1 To forecastLength Step 1
                    For j As Integer = 0 To globalTimeSeriesNumber - 1 Step 1
                        ' Rows beyond the last data row get the missing-value marker in every
                        ' column. With 101 rows and a third percent of 120, forecastLength is 120
                        ' and rows 101 to 120 are padded.
                        If k > globalTimeSeriesLength - 1 Then
                            forecastModelTable(k - inSampleMax - 1, j) = globalExcelDefaultMissingValue
                        Else
                            forecastModelTable(k - inSampleMax - 1, j) = globalEconometricModelTable_Temp(k, j)
                        End If
                    Next
                Next
                ' forecastEnd + 1 is the number of forecast steps passed to the predictors: 20 in
                ' the example, or 0 when no window was built.
                forecastEnd = UBound(forecastModelTable)
            End If


            ' Actuals run from inSampleMin to the last data row, whatever the forecast end, and
            ' are rebased so row 0 is the first estimation row. In the example, rows 10 to 100
            ' give 91 rows, and split index 70 separates in-sample rows 0 to 70 from out-of-sample
            ' rows 71 to 90. These are raw, untransformed columns.
            Dim globalEcoMdelTable As Object(,)
            ReDim globalEcoMdelTable(UBound(globalEconometricModelTable_Temp) - inSampleMin, globalTimeSeriesNumber - 1)
            For k As Integer = inSampleMin To UBound(globalEconometricModelTable_Temp) Step 1
                For j As Integer = 0 To globalTimeSeriesNumber - 1 Step 1
                    globalEcoMdelTable(k - inSampleMin, j) = globalEconometricModelTable_Temp(k, j)
                Next
            Next

            Dim RegressionType As String = Nothing
            Dim TypeOfProcessing As String = Nothing

            Dim TransformationStringArray As String() = Nothing

            ' An empty formula, a bare "Y" or "Y[]" means the series is shown as it is, with no
            ' transformation or model.
            If TransformationString = "" Or UCase(TransformationString) = "Y" Or UCase(TransformationString) = "Y[]" Then
                RegressionType = "NenhumaTransformacao"
            Else

                ' The first prefix that matches sets both the processing type and the branch. The
                ' GoTo then skips the split, so TransformationStringArray stays Nothing on the
                ' forecast-model path, which never reads it.
                For j As Integer = 0 To globalQuickAnalysisModelsVectorLengthTemp Step 1
                    If TransformationString.Length >= cRunEconometricsQuickAnalysis_TempArray(j).Length AndAlso UCase(TransformationString.Substring(0, cRunEconometricsQuickAnalysis_TempArray(j).Length)) = UCase(cRunEconometricsQuickAnalysis_TempArray(j)) Then
                        TypeOfProcessing = UCase(cRunEconometricsQuickAnalysis_TempArray(j))
                        RegressionType = "ModeloPrevisao"
                        GoTo RegressionTypeSelected
                    End If
                Next

                ' The formula is split on "=" and "+". The first piece is the dependent name, and
                ' the whole array is later passed to the regression fitters as their variable
                ' list.
                TransformationStringArray = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"=", "+"})

                ' Two or more pieces after the split mean a regression formula. A single piece
                ' means one transformation of the series.
                If UBound(TransformationStringArray) >= 1 Then
                    RegressionType = "RegressaoMultipla"
                Else
                    RegressionType = "TransformacaoSimples"
                End If

            End If

RegressionTypeSelected:
            Select Case RegressionType
                Case Is = "NenhumaTransformacao"
                    ' Only the first column of the estimation window is kept, as a one-column
                    ' table; any other selected columns are dropped. "yi" selects that in-sample
                    ' series for every chart and for the summary.
                    Dim TempArray(inSampleMaxSizeForwardStartIndex, 0) As Object

                    For k As Integer = 0 To inSampleMaxSizeForwardStartIndex Step 1
                        TempArray(k, 0) = tempModelTable(k, 0)
                    Next

                    globalEconometricModelTable = TempArray
                    globalEconometricsSeriesToPlot_BoxPlot = "yi"
                    globalEconometricsSeriesToPlot_LineChart = "yi"
                    globalEconometricsSeriesToPlot_Histogram = "yi"
                    globalEconometricsSeriesToPlot_Correlogram = "yi"

                    globalEconometricsSeriesToPrint_Summary = "yi"

                Case Is = "TransformacaoSimples"
                    'SeriesTransformation
                    globalcColumnSeriesFromRange_TimeSeriesTableTransformed = XLLModule1.XLLContainer.sTimeSeriesTransform(tempModelTable, TransformationString)
                    ' The whole estimation window, with all its columns, goes through the
                    ' transformation. The result is kept in the shared Transformed global as well
                    ' as in the local table that the charts show.
                    globalEconometricModelTable = globalcColumnSeriesFromRange_TimeSeriesTableTransformed
                    globalEconometricsSeriesToPlot_BoxPlot = "yi"
                    globalEconometricsSeriesToPlot_LineChart = "yi"
                    globalEconometricsSeriesToPlot_Histogram = "yi"
                    globalEconometricsSeriesToPlot_Correlogram = "yi"

                    globalEconometricsSeriesToPrint_Summary = "yi"

                Case Is = "RegressaoMultipla"
                    ' Builds, from the estimation window, the columns named in the formula. The
                    ' fitters below take this table together with TransformationStringArray.
                    globalcColumnSeriesFromRange_TimeSeriesTableTransformed = XLLModule1.XLLContainer.sTimeSeriesTransform(tempModelTable, TransformationString)

                    Dim ARMA_p As Integer = 0
                    Dim ARMA_q As Integer = 0

                    ' TypeRegression is required on this path: if it is Nothing, the call to
                    ' Replace throws, and the Catch shows the message.
                    TypeRegression = TypeRegression.Replace(" ", "")

                    Dim TypeRegressionIndex As Integer = TypeRegression.IndexOf("(")

                    Dim TypeRegressionParameters As String = Nothing

                    Dim stringArray() As String = Nothing

                    ' A regression type of the form name(a,b,c) is split into its name and a list
                    ' of parameter texts. The Substring stops one character before the end, so it
                    ' expects the closing parenthesis to be the last character. For example,
                    ' "forwardstepwise(0.05,0.1)" gives the name forwardstepwise and the
                    ' parameters {"0.05","0.1"}. Without "(", stringArray stays Nothing: that is
                    ' fine for linear, logistic and the generalized models, but the SVM, SVR and
                    ' stepwise cases index it and throw.
                    If TypeRegressionIndex >= 0 Then
                        TypeRegressionParameters = TypeRegression.Substring(TypeRegressionIndex + 1, TypeRegression.Length - TypeRegressionIndex - 2)
                        TypeRegression = TypeRegression.Substring(0, TypeRegressionIndex)
                        stringArray = TypeRegressionParameters.Split(",")
                    End If

                    ' Names are compared in lowercase on both sides, so the caller's
                    ' capitalization of the type does not matter.
                    Dim Select_CaseTypeRegression As String = LCase(TypeRegression)

                    Select Case Select_CaseTypeRegression
                        Case Is = LCase("supportvectormachine")
                            ' SVM parameters are laid out as follows: entry 0 is the cost, wrapped
                            ' in a one-element array; entry 1 is passed as text as the kernel
                            ' name; entries from 2 on are kernel parameters. Invariant culture
                            ' means decimals must use a dot, whatever the regional settings of
                            ' Windows or Excel.
                            Dim cost As Double() = New Double() {Double.Parse(stringArray(0), System.Globalization.CultureInfo.InvariantCulture)}

                            Dim kernelVectorOfParameters As Double() = Nothing

                            Dim UBoundKernelVectorOfParameters As Integer = UBound(stringArray)
                            ' The number of kernel parameters is the entry count minus the two
                            ' leading entries. For "10,K,0.5,2" the upper bound is 3, giving a
                            ' length of 2 and the values {0.5, 2}. With only cost and kernel
                            ' given, the length is 0 and the vector stays Nothing.
                            Dim KernelVectorOfParametersLength As Integer = UBoundKernelVectorOfParameters + 1 - 2
                            If KernelVectorOfParametersLength > 0 Then
                                ReDim kernelVectorOfParameters(KernelVectorOfParametersLength - 1)
                                For s As Integer = 0 To KernelVectorOfParametersLength - 1 Step 1
                                    kernelVectorOfParameters(s) = Double.Parse(stringArray(s + 2), System.Globalization.CultureInfo.InvariantCulture)
                                Next
                            End If

                            newModel = XLLModule1.XLLContainer.sMachineLearning_SupportVectorMachine_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray, cost, stringArray(1), kernelVectorOfParameters)

                            If forecastEnd > -1 Then
                                ' The forecast window goes through the same formula, so its
                                ' columns line up with the design used for fitting.
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ' In this branch ARMA_p and ARMA_q only hold the row and column
                                ' upper bounds of the transformed forecast table; they are not
                                ' model orders.
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ' Column 0, the dependent variable, is dropped and the regressors
                                ' shift left by one. A table with columns Y, C and X (indices 0 to
                                ' 2) becomes C and X at indices 0 and 1, since prediction needs
                                ' regressor columns only.
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                ' Missing values are omitted before prediction, which is where
                                ' rows padded with the missing-value marker past the end of the
                                ' data pass through.
                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                ' The prediction takes support vectors, intercept, kernel name and
                                ' kernel parameters from the SupportVectorMachine globals, not
                                ' from newModel. It returns in-sample fitted values followed by
                                ' predictions for the forecast rows.
                                predictedTable = xGetMachineLearning_SupportVectorMachinePredictedINandOUT(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, globalMachineLearning_SupportVectorMachineSupportVectorValues, globalMachineLearning_SupportVectorMachineSupportVectorObservationNumber, globalMachineLearning_SupportVectorMachineIntercept, globalMachineLearning_SupportVectorMachineKernelName, globalMachineLearning_SupportVectorMachineKernelVectorOfParameters, globalEconometricModelTableForecastTemp)
                            Else
                                ' Passing Nothing as the forecast input asks for in-sample fitted
                                ' values only.
                                predictedTable = xGetMachineLearning_SupportVectorMachinePredictedINandOUT(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, globalMachineLearning_SupportVectorMachineSupportVectorValues, globalMachineLearning_SupportVectorMachineSupportVectorObservationNumber, globalMachineLearning_SupportVectorMachineIntercept, globalMachineLearning_SupportVectorMachineKernelName, globalMachineLearning_SupportVectorMachineKernelVectorOfParameters, Nothing)
                            End If
                        Case Is = LCase("supportvectorregression")
                            ' SVR parameters are laid out as follows: entry 0 is epsilon, in a
                            ' one-element array; entry 1 is the cost; entry 2 is the kernel name;
                            ' entries from 3 on are kernel parameters. For "0.1,10,K,0.5" this
                            ' gives epsilon {0.1}, cost 10 and kernel parameters {0.5}.
                            Dim eps As Double() = New Double() {Double.Parse(stringArray(0), System.Globalization.CultureInfo.InvariantCulture)}
                            Dim cost As Double = Double.Parse(stringArray(1), System.Globalization.CultureInfo.InvariantCulture)

                            Dim kernelVectorOfParameters As Double() = Nothing

                            Dim UBoundKernelVectorOfParameters As Integer = UBound(stringArray)
                            Dim KernelVectorOfParametersLength As Integer = UBoundKernelVectorOfParameters + 1 - 3
                            If KernelVectorOfParametersLength > 0 Then
                                ReDim kernelVectorOfParameters(KernelVectorOfParametersLength - 1)
                                For s As Integer = 0 To KernelVectorOfParametersLength - 1 Step 1
                                    kernelVectorOfParameters(s) = Double.Parse(stringArray(s + 3), System.Globalization.CultureInfo.InvariantCulture)
                                Next
                            End If

                            newModel = XLLModule1.XLLContainer.sMachineLearning_SupportVectorRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray, eps, cost, stringArray(2), kernelVectorOfParameters)

                            If forecastEnd > -1 Then
                                ' Same preparation of the forecast table as in the SVM case:
                                ' transform with the full formula, drop the dependent column, then
                                ' omit missing values.
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                ' This prediction reads the SupportVectorRegression globals, which
                                ' are separate from the SVM ones.
                                predictedTable = xGetMachineLearning_SupportVectorRegressionPredictedINandOUT(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, globalMachineLearning_SupportVectorRegressionSupportVectorValues, globalMachineLearning_SupportVectorRegressionSupportVectorObservationNumber, globalMachineLearning_SupportVectorRegressionIntercept, globalMachineLearning_SupportVectorRegressionKernelName, globalMachineLearning_SupportVectorRegressionKernelVectorOfParameters, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetMachineLearning_SupportVectorRegressionPredictedINandOUT(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, globalMachineLearning_SupportVectorRegressionSupportVectorValues, globalMachineLearning_SupportVectorRegressionSupportVectorObservationNumber, globalMachineLearning_SupportVectorRegressionIntercept, globalMachineLearning_SupportVectorRegressionKernelName, globalMachineLearning_SupportVectorRegressionKernelVectorOfParameters, Nothing)
                            End If
                        Case Is = LCase("forwardstepwise")
                            ' The two numeric parameters are parsed with invariant culture and
                            ' passed on as they are; their meaning is set by the stepwise fitter.
                            newModel = XLLModule1.XLLContainer.sForwardStepwiseRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray, Double.Parse(stringArray(0), System.Globalization.CultureInfo.InvariantCulture), Double.Parse(stringArray(1), System.Globalization.CultureInfo.InvariantCulture))

                            Dim forwardStepwiseCounterLast As Integer = 0
                            Dim forwardStepwiseTransformationString As String = ""
                            Dim forwardStepwiseTransformationString_Modelstring As String = ""
                            ' Rebuilds a formula from the regressors the stepwise fit kept. It
                            ' walks the first column of newModel from row 9 and collects each
                            ' entry followed by "+", stopping at the first entry that starts with
                            ' "=". If rows 9 and 10 hold "C" and "X2" and row 11 starts with "=",
                            ' the result is "C+X2+".
                            For forwardStepwiseCounter As Integer = 0 + 9 To UBound(newModel) Step 1
                                If newModel(forwardStepwiseCounter, 0).ToString.Substring(0, 1) = "=" Then Exit For
                                forwardStepwiseTransformationString_Modelstring = forwardStepwiseTransformationString_Modelstring & newModel(forwardStepwiseCounter, 0) & "+"
                            Next

                            ' The dependent name from the original formula is put in front and the
                            ' trailing "+" is cut, which gives "Y=C+X2". If no regressor was
                            ' collected, "Y=" loses its "=" and becomes "Y".
                            forwardStepwiseTransformationString_Modelstring = TransformationStringArray(0) & "=" & forwardStepwiseTransformationString_Modelstring
                            forwardStepwiseTransformationString_Modelstring = forwardStepwiseTransformationString_Modelstring.Substring(0, forwardStepwiseTransformationString_Modelstring.Length - 1)

                            If forecastEnd > -1 Then
                                ' The forecast window is transformed with the reduced formula
                                ' rather than the original one, so its columns match only the
                                ' regressors the stepwise fit retained.
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, forwardStepwiseTransformationString_Modelstring)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                ' Stepwise predictions come from
                                ' globalMultipleLinearRegressionModel, the same global used by the
                                ' linear and time-trend branches.
                                predictedTable = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
                            End If
                        Case Is = LCase("backwardstepwise")
                            ' Same flow as forward stepwise; only the fitter differs. The retained
                            ' regressors are read back from newModel by the same scan starting at
                            ' row 9.
                            newModel = XLLModule1.XLLContainer.sBackwardStepwiseRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray, Double.Parse(stringArray(0), System.Globalization.CultureInfo.InvariantCulture), Double.Parse(stringArray(1), System.Globalization.CultureInfo.InvariantCulture))

                            Dim forwardStepwiseCounterLast As Integer = 0
                            Dim forwardStepwiseTransformationString As String = ""
                            Dim forwardStepwiseTransformationString_Modelstring As String = ""
                            For forwardStepwiseCounter As Integer = 0 + 9 To UBound(newModel) Step 1
                                If newModel(forwardStepwiseCounter, 0).ToString.Substring(0, 1) = "=" Then Exit For
                                forwardStepwiseTransformationString_Modelstring = forwardStepwiseTransformationString_Modelstring & newModel(forwardStepwiseCounter, 0) & "+"
                            Next

                            forwardStepwiseTransformationString_Modelstring = TransformationStringArray(0) & "=" & forwardStepwiseTransformationString_Modelstring
                            forwardStepwiseTransformationString_Modelstring = forwardStepwiseTransformationString_Modelstring.Substring(0, forwardStepwiseTransformationString_Modelstring.Length - 1)

                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, forwardStepwiseTransformationString_Modelstring)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next


                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)


                                predictedTable = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetBackwardOrForwardStepwiseRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
                            End If
                        Case Is = LCase("linear")
                            ' An ordinary linear fit on the full formula. Because every regressor
                            ' is kept, the forecast window below is transformed with the original
                            ' formula.
                            newModel = XLLModule1.XLLContainer.sMultipleLinearRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)

                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)


                                ' Reads the fitted coefficients from
                                ' globalMultipleLinearRegressionModel.
                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
                            End If

                        Case Is = LCase("logistic")
                            ' Logistic fits are predicted from their own global,
                            ' globalLogisticRegressionModel.
                            newModel = XLLModule1.XLLContainer.sLogisticRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetLogisticRegressionPredictedINandOUT(globalLogisticRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetLogisticRegressionPredictedINandOUT(globalLogisticRegressionModel, Nothing)
                            End If

                        Case Is = LCase("binomial_logit")
                            ' All five generalized-linear cases store their fit in the single
                            ' global globalGeneralizedLinearModel. Each one then calls the
                            ' predicted-values helper that matches its own case, so the helper
                            ' must stay paired with the fitter above it.
                            newModel = XLLModule1.XLLContainer.sGeneralizedLinearRegression_BinomialLogit_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetGeneralizedLinearRegression_BinomialLogitPredictedINandOUT(globalGeneralizedLinearModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetGeneralizedLinearRegression_BinomialLogitPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
                            End If

                        Case Is = LCase("binomial_probit")
                            newModel = XLLModule1.XLLContainer.sGeneralizedLinearRegression_BinomialProbit_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetGeneralizedLinearRegression_BinomialProbitPredictedINandOUT(globalGeneralizedLinearModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetGeneralizedLinearRegression_BinomialProbitPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
                            End If

                        Case Is = LCase("binomial_complementaryloglog")
                            newModel = XLLModule1.XLLContainer.sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetGeneralizedLinearRegression_BinomialComplementaryLogLogPredictedINandOUT(globalGeneralizedLinearModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetGeneralizedLinearRegression_BinomialComplementaryLogLogPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
                            End If

                        Case Is = LCase("poisson_log")
                            newModel = XLLModule1.XLLContainer.sGeneralizedLinearRegression_PoissonLog_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetGeneralizedLinearRegression_PoissonLogPredictedINandOUT(globalGeneralizedLinearModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetGeneralizedLinearRegression_PoissonLogPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
                            End If
                        Case Is = LCase("gamma_reciprocal")
                            newModel = XLLModule1.XLLContainer.sGeneralizedLinearRegression_GammaReciprocal_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetGeneralizedLinearRegression_GammaReciprocalPredictedINandOUT(globalGeneralizedLinearModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetGeneralizedLinearRegression_GammaReciprocalPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
                            End If

                        Case Is = LCase("inversegaussian_reciprocalsquared")
                            newModel = XLLModule1.XLLContainer.sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, TransformationStringArray)
                            If forecastEnd > -1 Then
                                Dim globalEconometricModelTableForecast As Object(,) = XLLModule1.XLLContainer.sTimeSeriesTransform(forecastModelTable, TransformationString)
                                ARMA_p = UBound(globalEconometricModelTableForecast)
                                ARMA_q = UBound(globalEconometricModelTableForecast, 2)
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ARMA_p, ARMA_q - 1)
                                For knew As Integer = 0 To ARMA_p Step 1
                                    For jnew As Integer = 1 To ARMA_q Step 1
                                        globalEconometricModelTableForecastTemp(knew, jnew - 1) = globalEconometricModelTableForecast(knew, jnew)
                                    Next
                                Next

                                globalEconometricModelTableForecastTemp = XLLModule1.XLLContainer.sTimeSeriesMissingValuesOmit(globalEconometricModelTableForecastTemp)

                                predictedTable = xGetGeneralizedLinearRegression_InverseGaussianReciprocalSquaredPredictedINandOUT(globalGeneralizedLinearModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetGeneralizedLinearRegression_InverseGaussianReciprocalSquaredPredictedINandOUT(globalGeneralizedLinearModel, Nothing)
                            End If

                    End Select

                    ' Joins the raw actuals with the predicted values, split at the last
                    ' estimation index: rows up to that index are in-sample, later rows are
                    ' out-of-sample. The result goes to the shared global and becomes the table
                    ' shown.
                    globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)
                    globalEconometricModelTable = globalActualFittedErrorTable
                    ' Only the line-chart selector is set here. The histogram, correlogram, box
                    ' plot and summary selectors keep whatever an earlier run assigned.
                    globalEconometricsSeriesToPlot_LineChart = "yi+yo+pi+po"

                Case Is = "ModeloPrevisao"
                    Select Case TypeOfProcessing

                        Case Is = "ARIMA("
                            Dim ModelORDER As Object() = Nothing

                            ' Splitting "ARIMA(2,1,1)" on "(", "," and ")" is expected to give the
                            ' name followed by the orders. ModelORDER gets one slot for each piece
                            ' after the first, so {"ARIMA","2","1","1"} becomes {2, 1, 1} for p, d
                            ' and q. Fewer than three orders make the fit call below index past
                            ' the array and throw.
                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ModelORDER(i) = CInt(TransformationStringArray_pq(i + 1))
                                Next
                            End If

                            ' Fits on the estimation window, then asks the ARIMA global for
                            ' forecastEnd + 1 steps beyond the fitted values, which is 0 steps
                            ' when there is no forecast window.
                            newModel = XLLModule1.XLLContainer.sTimeSeriesARIMA_Model(tempModelTable, ModelORDER(0), ModelORDER(1), ModelORDER(2))

                            predictedTable = xGetARIMAPredictedINandOUT(globalArimaModel, forecastEnd + 1)

                            ' The fitted values are compared with actuals differenced d times, and
                            ' the split index moves back by d to match the d rows that
                            ' differencing takes off. With a split index of 70 and d = 1, the
                            ' split becomes 69.
                            Dim SeriesPredictedINandOUT As Object(,) = xGetTimeSeriesDifference(globalEcoMdelTable, ModelORDER(1))

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(SeriesPredictedINandOUT, predictedTable, inSampleMaxSizeForwardStartIndex - ModelORDER(1))

                        Case Is = "AR("
                            Dim ModelORDER As Object() = Nothing

                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ModelORDER(i) = CInt(TransformationStringArray_pq(i + 1))
                                Next
                            End If

                            ' AR reuses the ARIMA fitter with d and q set to 0, so the actuals are
                            ' not differenced and the split index is unchanged. Any order after
                            ' the first is ignored.
                            newModel = XLLModule1.XLLContainer.sTimeSeriesARIMA_Model(tempModelTable, ModelORDER(0), 0, 0)

                            predictedTable = xGetARIMAPredictedINandOUT(globalArimaModel, forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                        Case Is = "MA("
                            Dim ModelORDER As Object() = Nothing

                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ModelORDER(i) = CInt(TransformationStringArray_pq(i + 1))
                                Next
                            End If

                            ' MA reuses the ARIMA fitter with p and d set to 0, so, as for AR, the
                            ' undifferenced actuals and the unchanged split index apply.
                            newModel = XLLModule1.XLLContainer.sTimeSeriesARIMA_Model(tempModelTable, 0, 0, ModelORDER(0))

                            predictedTable = xGetARIMAPredictedINandOUT(globalArimaModel, forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                        Case Is = "GARCH("

                        Case Is = "HOLT-WINTERS_ADDITIVE("
                            Dim ModelORDER As Object() = Nothing

                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ' Holt-Winters parameters are parsed as invariant-culture
                                    ' doubles, not integers, so the dot is the decimal separator.
                                    ' The additive and multiplicative calls each take the first
                                    ' four values.
                                    ModelORDER(i) = Double.Parse(TransformationStringArray_pq(i + 1), System.Globalization.CultureInfo.InvariantCulture)
                                Next
                            End If

                            ' Fitted and forecast values come back from a single call and no model
                            ' object is made, so newModel stays Nothing and the model-table grid
                            ' gets Nothing.
                            predictedTable = XLLModule1.XLLContainer.sTimeSeriesHoltWintersAdditive_Predicted(tempModelTable, ModelORDER(0), ModelORDER(1), ModelORDER(2), ModelORDER(3), forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)
                        Case Is = "HOLT-WINTERS_MULTIPLICATIVE("
                            Dim ModelORDER As Object() = Nothing

                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ModelORDER(i) = Double.Parse(TransformationStringArray_pq(i + 1), System.Globalization.CultureInfo.InvariantCulture)
                                Next
                            End If

                            predictedTable = XLLModule1.XLLContainer.sTimeSeriesHoltWintersMultiplicative_Predicted(tempModelTable, ModelORDER(0), ModelORDER(1), ModelORDER(2), ModelORDER(3), forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)
                        Case Is = "HOLT-WINTERS_EXPONENTIALSMOOTHING("
                            Dim ModelORDER As Object() = Nothing

                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ModelORDER(i) = Double.Parse(TransformationStringArray_pq(i + 1), System.Globalization.CultureInfo.InvariantCulture)
                                Next
                            End If

                            ' Exponential smoothing takes only the first two parsed values, plus
                            ' the number of forecast steps.
                            predictedTable = XLLModule1.XLLContainer.sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted(tempModelTable, ModelORDER(0), ModelORDER(1), forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)
                        Case Is = "FORECASTLASTVALUE("
                            ' No parameters are read here: any text between the parentheses is
                            ' ignored, so "FORECASTLASTVALUE()" is enough.
                            predictedTable = XLLModule1.XLLContainer.sTimeSeriesLastValue_Predicted(tempModelTable, forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                        Case Is = "FORECASTHISTORICALMEAN("
                            ' Like the last-value case, this takes no parameters and only needs
                            ' the estimation window and the number of forecast steps.
                            predictedTable = XLLModule1.XLLContainer.sTimeSeriesHistoricalMean_Predicted(tempModelTable, forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)


                        Case Is = "MOVINGAVERAGE("
                            Dim ModelORDER As Object() = Nothing

                            Dim TransformationStringArray_pq As String() = XLLModule1.XLLContainer.sStringSplit(TransformationString, {"(", ",", ")"})
                            Dim UBoundTransformationStringArray_pq As Integer = UBound(TransformationStringArray_pq)
                            ReDim ModelORDER(UBoundTransformationStringArray_pq - 1)
                            If UBoundTransformationStringArray_pq > 0 Then
                                For i As Integer = 0 To UBoundTransformationStringArray_pq - 1 Step 1
                                    ModelORDER(i) = Double.Parse(TransformationStringArray_pq(i + 1), System.Globalization.CultureInfo.InvariantCulture)
                                Next
                            End If

                            ' Only the first parsed value is passed to the moving-average
                            ' predictor; further values are ignored.
                            predictedTable = XLLModule1.XLLContainer.sTimeSeriesMovingAverage_Predicted(tempModelTable, ModelORDER(0), forecastEnd + 1)

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                        Case Is = "LINEARTIMETENDENCY("
                            ' The caller's formula is replaced by a fixed trend formula, so any
                            ' text in the parentheses is ignored. The summary and comparison grids
                            ' at the end also receive this fixed formula instead of the caller's
                            ' text.
                            TransformationString = "Y = C + TIME"
                            globalcColumnSeriesFromRange_TimeSeriesTableTransformed = XLLModule1.XLLContainer.sTimeSeriesTransform(tempModelTable, TransformationString)

                            ' The variable list is given literally instead of coming from a split
                            ' of the formula.
                            newModel = XLLModule1.XLLContainer.sMultipleLinearRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, {"Y", "C", "TIME"})
                            If forecastEnd > -1 Then
                                ' Forecast regressors are built directly rather than by
                                ' transforming the forecast window, with one row per forecast row,
                                ' padded rows included. Column 0 is the constant 1, and column 1
                                ' is the time value inSampleMaxSizeForwardStartIndex + 2 + j. With
                                ' split index 70, which means 71 estimation rows, the first
                                ' forecast time is 72, continuing a count that numbers the
                                ' estimation rows from 1.
                                Dim ForecastMissingValues As Integer = UBound(forecastModelTable)
                                Dim ForecastVariablesNumber As Integer = 1
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ForecastMissingValues, ForecastVariablesNumber)
                                For j As Integer = 0 To ForecastMissingValues Step 1
                                    globalEconometricModelTableForecastTemp(j, 0) = 1
                                    globalEconometricModelTableForecastTemp(j, 1) = inSampleMaxSizeForwardStartIndex + 1 + j + 1
                                Next

                                ' No missing-value omission is applied here, so rows past the end
                                ' of the data still get trend forecasts.
                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
                            End If

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                        Case Is = "QUADRATICTIMETENDENCY("
                            ' Adds the squared time term; in the example, forecast time 72 gets a
                            ' squared value of 5184.
                            TransformationString = "Y = C + TIME+TIME[SQUARE]"
                            globalcColumnSeriesFromRange_TimeSeriesTableTransformed = XLLModule1.XLLContainer.sTimeSeriesTransform(tempModelTable, TransformationString)

                            newModel = XLLModule1.XLLContainer.sMultipleLinearRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, {"Y", "C", "TIME", "TIME[SQUARE]"})
                            If forecastEnd > -1 Then
                                Dim ForecastMissingValues As Integer = UBound(forecastModelTable)
                                Dim ForecastVariablesNumber As Integer = 2
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ForecastMissingValues, ForecastVariablesNumber)
                                For j As Integer = 0 To ForecastMissingValues Step 1
                                    globalEconometricModelTableForecastTemp(j, 0) = 1
                                    globalEconometricModelTableForecastTemp(j, 1) = inSampleMaxSizeForwardStartIndex + 1 + j + 1
                                    ' The quadratic column uses the same time value as column 1,
                                    ' so the two always refer to the same step.
                                    globalEconometricModelTableForecastTemp(j, 2) = (inSampleMaxSizeForwardStartIndex + 1 + j + 1) ^ 2
                                Next

                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
                            End If

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                        Case Is = "CUBICTIMETENDENCY("
                            ' Adds a cubic term on top of the quadratic trend; forecast time 72
                            ' gets 72 ^ 3 = 373248 in column 3.
                            TransformationString = "Y = C + TIME+TIME[SQUARE]+TIME[POWER(3)]"
                            globalcColumnSeriesFromRange_TimeSeriesTableTransformed = XLLModule1.XLLContainer.sTimeSeriesTransform(tempModelTable, TransformationString)

                            newModel = XLLModule1.XLLContainer.sMultipleLinearRegression_Model(globalcColumnSeriesFromRange_TimeSeriesTableTransformed, {"Y", "C", "TIME", "TIME[SQUARE]", "TIME[POWER(3)]"})
                            If forecastEnd > -1 Then
                                Dim ForecastMissingValues As Integer = UBound(forecastModelTable)
                                Dim ForecastVariablesNumber As Integer = 3
                                Dim globalEconometricModelTableForecastTemp As Object(,)
                                ReDim globalEconometricModelTableForecastTemp(ForecastMissingValues, ForecastVariablesNumber)
                                For j As Integer = 0 To ForecastMissingValues Step 1
                                    globalEconometricModelTableForecastTemp(j, 0) = 1
                                    globalEconometricModelTableForecastTemp(j, 1) = inSampleMaxSizeForwardStartIndex + 1 + j + 1
                                    globalEconometricModelTableForecastTemp(j, 2) = (inSampleMaxSizeForwardStartIndex + 1 + j + 1) ^ 2
                                    globalEconometricModelTableForecastTemp(j, 3) = (inSampleMaxSizeForwardStartIndex + 1 + j + 1) ^ 3
                                Next

                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, globalEconometricModelTableForecastTemp)
                            Else
                                predictedTable = xGetLinearRegressionPredictedINandOUT(globalMultipleLinearRegressionModel, Nothing)
                            End If

                            globalActualFittedErrorTable = cEconometrics_GetActualPredictedResidualsINandOUTTable(globalEcoMdelTable, predictedTable, inSampleMaxSizeForwardStartIndex)

                    End Select
                    ' As in the regression branch, only the line-chart selector changes here, and
                    ' the other selectors keep their earlier values.
                    globalEconometricsSeriesToPlot_LineChart = "yi+yo+pi+po"
                    globalEconometricModelTable = globalActualFittedErrorTable
            End Select

            ' Every branch leaves its result in globalEconometricModelTable. Publishing it here,
            ' after the Select Case, means a branch that throws never reaches this point.
            globalEconometricsSeriesValues = globalEconometricModelTable

            ' Each chart routine gets its optional control, which may be Nothing when the caller
            ' did not pass that chart.
            cPlotRunEconometricsQuickAnalysis_LineChart(ChartEconometricsLine1)
            cPlotRunEconometricsQuickAnalysis_Histogram(ChartEconometricsHistogram1)
            cPlotRunEconometricsQuickAnalysis_Correlogram(ChartEconometricsCorrelogram1)
            cPlotRunEconometricsQuickAnalysis_BoxPlot(ChartEcometricsBoxPlot1)
            ' The summary and comparison routines receive TransformationString, which by now may
            ' be the fixed formula that a time-trend branch put in place of the caller's text.
            cEconometrics_QuickAnalysisSeriesSummary(DataGridViewEconometricsSummary1, TransformationString)
            cEconometrics_QuickAnalysisSetModelComparisonVector(DataGridViewEconometricModelComparison1, TransformationString)
            ' newModel is Nothing for branches that fit no model object, and this call is still
            ' made for them.
            cEconometrics_QuickAnalysisModelTable(newModel, DataGridViewEconometricsModelTable1)

        Catch ex As Exception
            ' Only the message is shown and nothing is rethrown, so the caller returns normally.
            ' Globals assigned before the failure keep their new values; for example, the
            ' comparison vectors stay cleared.
            MessageBox.Show(ex.Message)
        Finally
            If Not IsNothing(rng) Then
                ' The COM reference to the selection is released on every path, including after an
                ' exception.
                Marshal.ReleaseComObject(rng)
            End If
        End Try

    End Sub

End Class
