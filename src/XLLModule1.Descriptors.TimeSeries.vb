Option Explicit On

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Extreme.Numerics
Imports Extreme.Statistics

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Excel Function Descriptor/Parameter Descriptor"

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesCubicTimeTendency_Model"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesCubicTimeTendency_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesLinearTimeTendency_Model"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesHoltWintersMultiplicative_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesHoltWintersAdditive_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesLastValue_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesHistoricalMean_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesMovingAverage_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesARIMA_Model"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sTimeSeriesARIMA_Predicted"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sJarqueBera"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sJarqueBeraPValue"
#End Region

#Region "Excel Function Descriptor/Parameter Descriptor For sAndersonDarling"
#End Region

#End Region

End Class
