''' <summary>
''' Shared state of the econometrics tab: the series read from the selection, the last fitted
''' models, the comparison measures and the chart settings.
''' </summary>
Public Module SAFEEconometricsGlobals

    ' Series read from the selected range, one entry per range area (see cColumnSeriesFromRange).
    Public globalcColumnSeriesFromRange_NumberOfRangeAreas As Integer
    Public globalcColumnSeriesFromRange_Series() As Object
    Public globalcColumnSeriesFromRange_TimeStamp()(,) As Object
    Public globalcColumnSeriesFromRange_SeriesAddress(), globalcColumnSeriesFromRange_TimeStampAddress(), globalcColumnSeriesFromRange_VariableName(), globalcColumnSeriesFromRange_VariableNameAddress() As String
    Public globalcColumnSeriesFromRange_TimeSeriesTable, globalcColumnSeriesFromRange_TimeSeriesTableTransformed As Object(,)
    Public globalEconometricsSeriesValues As Object(,)
    Public globalActualFittedErrorTable As Object(,)

    ' Last fitted models, read back by the matching Predicted functions.
    Public globalMultipleLinearRegressionModel As Extreme.Statistics.LinearRegressionModel
    Public globalLogisticRegressionModel As Extreme.Statistics.LogisticRegressionModel
    Public globalGeneralizedLinearModel As Extreme.Statistics.GeneralizedLinearModel
    Public globalArimaModel As Extreme.Statistics.TimeSeriesAnalysis.ArimaModel
    Public globalMachineLearning_SupportVectorMachineSupportVectorValues(), globalMachineLearning_SupportVectorMachineSupportVectorObservationNumber() As Object
    Public globalMachineLearning_SupportVectorMachineIntercept As Double
    Public globalMachineLearning_SupportVectorMachineKernelName As String
    Public globalMachineLearning_SupportVectorMachineKernelVectorOfParameters() As Double
    Public globalMachineLearning_SupportVectorRegressionSupportVectorValues(), globalMachineLearning_SupportVectorRegressionSupportVectorObservationNumber() As Object
    Public globalMachineLearning_SupportVectorRegressionIntercept As Double
    Public globalMachineLearning_SupportVectorRegressionKernelName As String
    Public globalMachineLearning_SupportVectorRegressionKernelVectorOfParameters() As Double

    ''' <summary>Model measures: R², adjusted R², AIC, corrected AIC, BIC, HQIC, F p-value (or DW), max parameter p-value, number of parameters, residual std. dev.</summary>
    Public globalModelComparisonVector(9) As Object
    ''' <summary>Forecast measures: MAD, MAPE, RMSE.</summary>
    Public globalForecastComparisonVector(2), globalForecastComparisonVectorLabel(2) As Object

    ' Mean gap between time stamps (days) of each frequency, its name and the chart date format.
    Public globalTimeSeriesFrequencyVetorPeriodicidade() As Object = {1.0, 7.0, 14.0, 365.25 / 12, 365.25 / 6, 365.25 / 4, 365.25 / 2, 365.25}
    Public globalTimeSeriesFrequencyVetorFrequency() As Object = {"Daily", "Weekly", "BiWeekly", "Monthly", "BiMonthly", "Quarterly", "Semester", "Annual"}
    Public globalTimeSeriesFrequencyGraphFormat() As String = {"dd-MM-yyyy", "dd-MM-yyyy", "dd-MM-yyyy", "MMM-yyyy", "MMM-yyyy", "MMM-yyyy", "MMM-yyyy", "yyyy"}

    ' Charts: series codes are yi/yo (actual), pi/po (predicted), ei/eo (residual), in/out of sample.
    Public globalEconometricsSeriesToPlot_LineChart As String = "yi"
    Public globalEconometricsSeriesToPlot_Histogram As String = "yi"
    Public globalEconometricsSeriesToPlot_Correlogram As String = "yi"
    Public globalEconometricsSeriesToPlot_BoxPlot As String = "yi"
    Public globalEconometricsSeriesToPrint_Summary As String = "yi"
    Public globalEconometricsActualColor As Color = Color.SteelBlue
    Public globalEconometricsPredictedColor As Color = Color.DarkOrange
    Public globalEconometricsResidualColor As Color = Color.Firebrick
    Public globalEconometricsActiveColor As Color = Color.SteelBlue
    Public globalEconometricsActiveChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Public globalEconometricsBoxPlotSeasonLenght As Integer = 12
    Public globalEconometricsBoxPlotSeasonFirstValue As Integer = 1

    ' Command history of the econometrics text box, newest first, separated by "|".
    Public globalRichTextBoxEconometricsHistoricalText As String = ""
    Public globalRichTextBoxEconometricsHistoricalTextBackAndForwardIndex As Integer = 0

End Module
