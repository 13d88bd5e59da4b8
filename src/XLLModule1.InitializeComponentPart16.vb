Imports System
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart16()
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.FunctionName = "sTimeSeriesHoltWintersAdditive_Predicted"
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedAlpha)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedBeta)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedGamma)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedSeasonalCycle)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersAdditive_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted.Description = "Returns the predicted values of a time series forecasted using the linear exponen" & _
            "tial smothing model."
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted.FunctionName = "sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted"
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedAlpha)
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedBeta)
        Me.FunDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesLastValue_Predicted.Description = "Returns the predicted values of a time series forecasted using the last value of " & _
            "the series."
        Me.FunDesc_sTimeSeriesLastValue_Predicted.FunctionName = "sTimeSeriesLastValue_Predicted"
        Me.FunDesc_sTimeSeriesLastValue_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesLastValue_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesLastValue_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesLastValue_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesHistoricalMean_Predicted.Description = "Returns the predicted values of a time series forecasted using its historical mea" & _
            "n."
        Me.FunDesc_sTimeSeriesHistoricalMean_Predicted.FunctionName = "sTimeSeriesHistoricalMean_Predicted"
        Me.FunDesc_sTimeSeriesHistoricalMean_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHistoricalMean_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesHistoricalMean_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesHistoricalMean_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesMovingAverage_Predicted.Description = "Returns the predicted values of a time series forecasted using the moving average" & _
            " model."
        Me.FunDesc_sTimeSeriesMovingAverage_Predicted.FunctionName = "sTimeSeriesMovingAverage_Predicted"
        Me.FunDesc_sTimeSeriesMovingAverage_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesMovingAverage_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesMovingAverage_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesMovingAverage_PredictedAveragePeriods)
        Me.FunDesc_sTimeSeriesMovingAverage_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesMovingAverage_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesARIMA_Model.Description = "Returns the parameters of the ARIMA model."
        Me.FunDesc_sTimeSeriesARIMA_Model.FunctionName = "sTimeSeriesARIMA_Model"
        Me.FunDesc_sTimeSeriesARIMA_Model.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_ModelTimeSeries)
        Me.FunDesc_sTimeSeriesARIMA_Model.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_ModelAR)
        Me.FunDesc_sTimeSeriesARIMA_Model.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_ModelI)
        Me.FunDesc_sTimeSeriesARIMA_Model.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_ModelMA)
        Me.FunDesc_sTimeSeriesARIMA_Predicted.Description = "Returns the predicted values of a time series forecasted using the ARIMA model."
        Me.FunDesc_sTimeSeriesARIMA_Predicted.FunctionName = "sTimeSeriesARIMA_Predicted"
        Me.FunDesc_sTimeSeriesARIMA_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesARIMA_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_PredictedAR)
        Me.FunDesc_sTimeSeriesARIMA_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_PredictedI)
        Me.FunDesc_sTimeSeriesARIMA_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_PredictedMA)
        Me.FunDesc_sTimeSeriesARIMA_Predicted.ParameterDescriptors.Add(Me.PramDesc_sTimeSeriesARIMA_PredictedForecastPeriods)
        Me.FunDesc_sJarqueBera.Description = "Returns the Jarque-Bera statistic of a series."
        Me.FunDesc_sJarqueBera.FunctionName = "sJarqueBera"
        Me.FunDesc_sJarqueBera.ParameterDescriptors.Add(Me.PramDesc_sJarqueBeraSample)
        Me.FunDesc_sJarqueBeraPValue.Description = "Returns the P-Value of the Jarque-Bera statistic of a series."
        Me.FunDesc_sJarqueBeraPValue.FunctionName = "sJarqueBeraPValue"
        Me.FunDesc_sJarqueBeraPValue.ParameterDescriptors.Add(Me.PramDesc_sJarqueBeraPValueSample)
        Me.FunDesc_sAndersonDarling.Description = "Returns the Anderson-Darling statistic of a series."
        Me.FunDesc_sAndersonDarling.FunctionName = "sAndersonDarling"
        Me.FunDesc_sAndersonDarling.ParameterDescriptors.Add(Me.PramDesc_sAndersonDarlingSample)
        Me.FunDesc_sAndersonDarlingPValue.Description = "Returns the P-Value of the Anderson-Darling statistic of a series."
        Me.FunDesc_sAndersonDarlingPValue.FunctionName = "sAndersonDarlingPValue"
        Me.FunDesc_sAndersonDarlingPValue.ParameterDescriptors.Add(Me.PramDesc_sAndersonDarlingPValueSample)
        Me.FunDesc_sAkaikeInformationCriterion.Description = "Returns the Akaike Information Criterion."
        Me.FunDesc_sAkaikeInformationCriterion.FunctionName = "sAkaikeInformationCriterion"
        Me.FunDesc_sAkaikeInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sAkaikeInformationCriterionMaximumLoglikelihoodValue)
        Me.FunDesc_sAkaikeInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sAkaikeInformationCriterionNumberOfParameters)
        Me.FunDesc_sCorrectedAkaikeInformationCriterion.Description = "Returns the Corrected Akaike Information Criterion."
        Me.FunDesc_sCorrectedAkaikeInformationCriterion.FunctionName = "sCorrectedAkaikeInformationCriterion"
        Me.FunDesc_sCorrectedAkaikeInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sCorrectedAkaikeInformationCriterionMaximumLoglikelihoodValue)
        Me.FunDesc_sCorrectedAkaikeInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sCorrectedAkaikeInformationCriterionNumberOfParameters)
        Me.FunDesc_sCorrectedAkaikeInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sCorrectedAkaikeInformationCriterionSampleSize)
        Me.FunDesc_sHannanQuinnInformationCriterion.Description = "Returns the Hannan-Quinn Information Criterion using the LogLikelihood."
        Me.FunDesc_sHannanQuinnInformationCriterion.FunctionName = "sHannanQuinnInformationCriterion"
        Me.FunDesc_sHannanQuinnInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sHannanQuinnInformationCriterionLogLikelihood)
        Me.FunDesc_sHannanQuinnInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sHannanQuinnInformationCriterionNumberOfParameters)
        Me.FunDesc_sHannanQuinnInformationCriterion.ParameterDescriptors.Add(Me.PramDesc_sHannanQuinnInformationCriterionSampleSize)
        Me.FunDesc_sSummary.Description = "Returns a summary table of the series."
        Me.FunDesc_sSummary.FunctionName = "sSummary"
        Me.FunDesc_sSummary.ParameterDescriptors.Add(Me.PramDesc_sSummarydata)
        Me.FunDesc_sSummary.ParameterDescriptors.Add(Me.PramDesc_sSummaryByCol)
        Me.FunDesc_sMode.Description = "Returns the mode of a series."
        Me.FunDesc_sMode.FunctionName = "sMode"
        Me.FunDesc_sMode.ParameterDescriptors.Add(Me.PramDesc_sModedata)
        Me.FunDesc_sEmpiricalDensity.Description = "Returns the empirical density table of a series."
        Me.FunDesc_sEmpiricalDensity.FunctionName = "sEmpiricalDensity"
        Me.FunDesc_sEmpiricalDensity.ParameterDescriptors.Add(Me.PramDesc_sEmpiricalDensityData)
        Me.FunDesc_sHistogram.Description = "Returns the histogram table of a series."
        Me.FunDesc_sHistogram.FunctionName = "sHistogram"
        Me.FunDesc_sHistogram.ParameterDescriptors.Add(Me.PramDesc_sHistogramData)
        Me.FunDesc_sCAPM_FIT.Description = "Fits the CAPM model to a set of assets."
        Me.FunDesc_sCAPM_FIT.FunctionName = "sCAPM_FIT"
        Me.FunDesc_sCAPM_FIT.ParameterDescriptors.Add(Me.PramDesc_sCAPM_FITRiskFreeRate)
        Me.FunDesc_sCAPM_FIT.ParameterDescriptors.Add(Me.PramDesc_sCAPM_FITMarketPortfolioReturns)
        Me.FunDesc_sCAPM_FIT.ParameterDescriptors.Add(Me.PramDesc_sCAPM_FITAssetReturns)
        Me.FunDesc_sCAPM_FIT.ParameterDescriptors.Add(Me.PramDesc_sCAPM_FITAssetNames)
        Me.FunDesc_sCAPM_ExpectedReturn.Description = "Returns the expected returns of a set of assets calculated using the CAPM model."
        Me.FunDesc_sCAPM_ExpectedReturn.FunctionName = "sCAPM_ExpectedReturn"
        Me.FunDesc_sCAPM_ExpectedReturn.ParameterDescriptors.Add(Me.PramDesc_sCAPM_ExpectedReturnRiskFreeRate)
        Me.FunDesc_sCAPM_ExpectedReturn.ParameterDescriptors.Add(Me.PramDesc_sCAPM_ExpectedReturnExpectedMarketPorfolioReturn)
        Me.FunDesc_sCAPM_ExpectedReturn.ParameterDescriptors.Add(Me.PramDesc_sCAPM_ExpectedReturnAssetBeta)
        Me.FunDesc_sAPT_FIT.Description = "Fits the Arbitrage Portfolio Theory model to a set of assets."
        Me.FunDesc_sAPT_FIT.FunctionName = "sAPT_FIT"
        Me.FunDesc_sAPT_FIT.ParameterDescriptors.Add(Me.PramDesc_sAPT_FITExplanatoryIndexReturns)
        Me.FunDesc_sAPT_FIT.ParameterDescriptors.Add(Me.PramDesc_sAPT_FITExplanatoryIndexNames)
        Me.FunDesc_sAPT_FIT.ParameterDescriptors.Add(Me.PramDesc_sAPT_FITAssetReturns)
        Me.FunDesc_sAPT_FIT.ParameterDescriptors.Add(Me.PramDesc_sAPT_FITAssetNames)
        Me.FunDesc_sAPT_FIT.ParameterDescriptors.Add(Me.PramDesc_sAPT_FITPercentualExplained)
        Me.FunDesc_sAPT_ExpectedReturn.Description = "Returns the expected returns of a set of assets calculated using the Arbitrage Port" & _
            "folio Theory model."
        Me.FunDesc_sAPT_ExpectedReturn.FunctionName = "sAPT_ExpectedReturn"
        Me.FunDesc_sAPT_ExpectedReturn.ParameterDescriptors.Add(Me.PramDesc_sAPT_ExpectedReturnRiskFreeRate)
        Me.FunDesc_sAPT_ExpectedReturn.ParameterDescriptors.Add(Me.PramDesc_sAPT_ExpectedReturnExplanatoryIndexBetas)
        Me.FunDesc_sAPT_ExpectedReturn.ParameterDescriptors.Add(Me.PramDesc_sAPT_ExpectedReturnExpectedExplanatoryIndexReturns)
        Me.FunDesc_sAmortizationSchedule.Description = "Returns an amortization schedule table."
        Me.FunDesc_sAmortizationSchedule.FunctionName = "sAmortizationSchedule"
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationScheduleAmortizationScheme)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationSchedulePresentValue)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationScheduleInterestRate)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationScheduleNumberOfPayments)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationScheduleFrequencyName)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationSchedulePaymentsIntervals)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationScheduleFirstPayment)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationScheduleFaceValue)
        Me.FunDesc_sAmortizationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAmortizationSchedulePaymentGrowthRate)
        Me.FunDesc_sAccumulationSchedule.Description = "Returns an accumulation schedule table."
        Me.FunDesc_sAccumulationSchedule.FunctionName = "sAccumulationSchedule"
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationScheduleAccumulationScheme)
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationScheduleFutureValue)
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationScheduleInterestRate)
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationScheduleNumberOfPayments)
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationScheduleFrequencyName)
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationSchedulePaymentsIntervals)
        Me.FunDesc_sAccumulationSchedule.ParameterDescriptors.Add(Me.PramDesc_sAccumulationSchedulePaymentGrowthRate)
        Me.FunDesc_sBonds_CouponBondPrice.Description = "Returns the price of a coupon bond."
        Me.FunDesc_sBonds_CouponBondPrice.FunctionName = "sBonds_CouponBondPrice"
        Me.FunDesc_sBonds_CouponBondPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_CouponBondPriceFaceValue)
        Me.FunDesc_sBonds_CouponBondPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_CouponBondPriceTimeToMaturity)
        Me.FunDesc_sBonds_CouponBondPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_CouponBondPriceCouponYield)
        Me.FunDesc_sBonds_CouponBondPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_CouponBondPriceYearsBetweenCoupons)
        Me.FunDesc_sBonds_CouponBondPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_CouponBondPriceMarketForwardYieldForEachCouponVector)
        Me.FunDesc_sBonds_InflationIndexedNotePrice.Description = "Returns the price of a inflation indexed note."
        Me.FunDesc_sBonds_InflationIndexedNotePrice.FunctionName = "sBonds_InflationIndexedNotePrice"
        Me.FunDesc_sBonds_InflationIndexedNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InflationIndexedNotePriceFaceValue)
        Me.FunDesc_sBonds_InflationIndexedNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InflationIndexedNotePriceTimeToMaturity)
        Me.FunDesc_sBonds_InflationIndexedNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InflationIndexedNotePriceCouponYield)
        Me.FunDesc_sBonds_InflationIndexedNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InflationIndexedNotePriceYearsBetweenCoupons)
        Me.FunDesc_sBonds_InflationIndexedNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InflationIndexedNotePriceMarketForwardInflationSpreadYieldForEachCouponVector)
        Me.FunDesc_sBonds_FloatingRateNotePrice.Description = "Returns the price of a floating rate note."
        Me.FunDesc_sBonds_FloatingRateNotePrice.FunctionName = "sBonds_FloatingRateNotePrice"
        Me.FunDesc_sBonds_FloatingRateNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_FloatingRateNotePriceFaceValue)
        Me.FunDesc_sBonds_FloatingRateNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_FloatingRateNotePriceTimeToMaturity)
        Me.FunDesc_sBonds_FloatingRateNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_FloatingRateNotePriceCouponMarketReferenceYieldVector)
        Me.FunDesc_sBonds_FloatingRateNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_FloatingRateNotePriceCouponSpreadYield)
        Me.FunDesc_sBonds_FloatingRateNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_FloatingRateNotePriceYearsBetweenCoupons)
        Me.FunDesc_sBonds_FloatingRateNotePrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_FloatingRateNotePriceMarketForwardYieldForEachCouponVector)
        Me.FunDesc_sBonds_InverseFloaterPrice.Description = "Returns the price of an inverse floater."
        Me.FunDesc_sBonds_InverseFloaterPrice.FunctionName = "sBonds_InverseFloaterPrice"
        Me.FunDesc_sBonds_InverseFloaterPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InverseFloaterPriceFaceValue)
        Me.FunDesc_sBonds_InverseFloaterPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InverseFloaterPriceTimeToMaturity)
        Me.FunDesc_sBonds_InverseFloaterPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InverseFloaterPriceCouponMarketReferenceYieldVector)
        Me.FunDesc_sBonds_InverseFloaterPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InverseFloaterPriceCouponFixedRate)
        Me.FunDesc_sBonds_InverseFloaterPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InverseFloaterPriceYearsBetweenCoupons)
        Me.FunDesc_sBonds_InverseFloaterPrice.ParameterDescriptors.Add(Me.PramDesc_sBonds_InverseFloaterPriceMarketForwardYieldForEachCouponVector)
        Me.FunDesc_sBonds_Consol.Description = "Returns the price of a consul."
        Me.FunDesc_sBonds_Consol.FunctionName = "sBonds_Consol"
        Me.FunDesc_sBonds_Consol.ParameterDescriptors.Add(Me.PramDesc_sBonds_ConsolFaceValue)
        Me.FunDesc_sBonds_Consol.ParameterDescriptors.Add(Me.PramDesc_sBonds_ConsolCouponRate)
        Me.FunDesc_sBonds_Consol.ParameterDescriptors.Add(Me.PramDesc_sBonds_ConsolYearsBetweenCoupons)
        Me.FunDesc_sBonds_Consol.ParameterDescriptors.Add(Me.PramDesc_sBonds_ConsolMarketYieldRate)
        Me.FunDesc_sFutures_ForwardPrice.Description = "Returns the price of a forward contract with no income on the asset."
        Me.FunDesc_sFutures_ForwardPrice.FunctionName = "sFutures_ForwardPrice"
        Me.FunDesc_sFutures_ForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceAssetPrice)
        Me.FunDesc_sFutures_ForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceRiskFreeRate)
        Me.FunDesc_sFutures_ForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceTimeToMaturity)
        Me.FunDesc_sFutures_CurrencyForwardPrice.Description = "Returns the price of a currency forward contract using discrete interest rates."
        Me.FunDesc_sFutures_CurrencyForwardPrice.FunctionName = "sFutures_CurrencyForwardPrice"
        Me.FunDesc_sFutures_CurrencyForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_CurrencyForwardPriceExchangeRate_DomesticForeign)
        Me.FunDesc_sFutures_CurrencyForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_CurrencyForwardPriceDomesticRiskFreeRate)
        Me.FunDesc_sFutures_CurrencyForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_CurrencyForwardPriceForeignRiskFreeRate)
        Me.FunDesc_sFutures_CurrencyForwardPrice.ParameterDescriptors.Add(Me.PramDesc_sFutures_CurrencyForwardPriceTimeToMaturity)
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.Description = "Returns the price of a forward contract with a known asset income."
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.FunctionName = "sFutures_ForwardPriceIncomePresentValue"
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomePresentValueAssetPrice)
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomePresentValueRiskFreeRate)
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomePresentValueTimeToMaturity)
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueStorageCosts)
        Me.FunDesc_sFutures_ForwardPriceIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueIncome)
        Me.FunDesc_sFutures_ForwardPriceIncomeYield.Description = "Returns the price of a forward contract with a known asset yield."
        Me.FunDesc_sFutures_ForwardPriceIncomeYield.FunctionName = "sFutures_ForwardPriceIncomeYield"
        Me.FunDesc_sFutures_ForwardPriceIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomeYieldAssetPrice)
        Me.FunDesc_sFutures_ForwardPriceIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomeYieldRiskFreeRate)
        Me.FunDesc_sFutures_ForwardPriceIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomeYieldTimeToMaturity)
        Me.FunDesc_sFutures_ForwardPriceIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardPriceIncomeYieldIncomeYield)
        Me.FunDesc_sFutures_ForwardValuation.Description = "Returns the valuation of an outstanding forward contract with no income on the ass" & _
            "et."
        Me.FunDesc_sFutures_ForwardValuation.FunctionName = "sFutures_ForwardValuation"
        Me.FunDesc_sFutures_ForwardValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAgreedForwardPrice)
        Me.FunDesc_sFutures_ForwardValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAssetPrice)
        Me.FunDesc_sFutures_ForwardValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationRiskFreeRate)
        Me.FunDesc_sFutures_ForwardValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationTimeToMaturity)
        Me.FunDesc_sFutures_ForwardValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIsLong)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.Description = "Returns the valuation of an outstanding forward contract with known yield."
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.FunctionName = "sFutures_ForwardValuationIncomeYield"
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomeYieldAgreedForwardPrice)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomeYieldAssetPrice)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomeYieldRiskFreeRate)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomeYieldTimeToMaturity)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomeYieldIncomeYield)
        Me.FunDesc_sFutures_ForwardValuationIncomeYield.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomeYieldIsLong)
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.Description = "Returns the valuation of an outstanding forward contract comparing the agreed pri" & _
            "ce and the current price."
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.FunctionName = "sFutures_ForwardValuationAgreedVsCurrent"
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentAgreedForwardPrice)
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentCurrentForwardPrice)
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentRiskFreeRate)
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentTimeToMaturity)
        Me.FunDesc_sFutures_ForwardValuationAgreedVsCurrent.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationAgreedVsCurrentIsLong)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.Description = "Returns the valuation of an outstanding forward contract with known income."
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.FunctionName = "sFutures_ForwardValuationIncomePresentValue"
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomePresentValueAgreedForwardPrice)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomePresentValueAssetPrice)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomePresentValueRiskFreeRate)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomePresentValueTimeToMaturity)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomePresentValuePresentValueIncome)
        Me.FunDesc_sFutures_ForwardValuationIncomePresentValue.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardValuationIncomePresentValueIsLong)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.Description = "Returns the price of a forward rate agreement (FRA)."
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.FunctionName = "sFutures_ForwardRateAgreementValuation"
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationNotional)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationAgreedForwardRate_FirstToFinalMaturity)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationCurrentForwardRate_FirstToFinalMaturity)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationDaysToFirstMaturity)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationDaysToFinalMaturity)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationRiskFreeContinuousRate_TodayToFinalMaturity)
        Me.FunDesc_sFutures_ForwardRateAgreementValuation.ParameterDescriptors.Add(Me.PramDesc_sFutures_ForwardRateAgreementValuationIsReceivingFloatingPayingFixed)
        Me.FunDesc_sFutures_EurodollarFutureProfit.Description = "Returns the profit of a Eurodollar future."
        Me.FunDesc_sFutures_EurodollarFutureProfit.FunctionName = "sFutures_EurodollarFutureProfit"
        Me.FunDesc_sFutures_EurodollarFutureProfit.ParameterDescriptors.Add(Me.PramDesc_sFutures_EurodollarFutureProfitNumberOfContracts)
        Me.FunDesc_sFutures_EurodollarFutureProfit.ParameterDescriptors.Add(Me.PramDesc_sFutures_EurodollarFutureProfitAgreedForwardRate)
        Me.FunDesc_sFutures_EurodollarFutureProfit.ParameterDescriptors.Add(Me.PramDesc_sFutures_EurodollarFutureProfitCurrentForwardRate)
        Me.FunDesc_sFutures_EurodollarFutureProfit.ParameterDescriptors.Add(Me.PramDesc_sFutures_EurodollarFutureProfitIsLong)
        Me.FunDesc_sFutures_FuturesPriceTBond.Description = "Returns the approximate price of a U.S. Treasury Bond Futures."
        Me.FunDesc_sFutures_FuturesPriceTBond.FunctionName = "sFutures_FuturesPriceTBond"
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondFutureDaysToMaturity)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondRiskFreeRate)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDConversionFactor)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDDaysFromPreviousCoupon)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenNextCouponAndFutureMaturity)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenCoupons)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDCurrentQuotedPrice)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDYield)
        Me.FunDesc_sFutures_FuturesPriceTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesPriceTBondCTDFaceValue)
        Me.FunDesc_sFutures_FuturesValuationTBond.Description = "Returns the approximate valuation of an outstanding U.S. Treasury Bond Futures."
        Me.FunDesc_sFutures_FuturesValuationTBond.FunctionName = "sFutures_FuturesValuationTBond"
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondAgreedFuturesPrice)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondFutureDaysToMaturity)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondRiskFreeRate)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDConversionFactor)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDDaysFromPreviousCoupon)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenNextCouponAndFutureMaturity)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenCoupons)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDCurrentQuotedPrice)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDYield)
        Me.FunDesc_sFutures_FuturesValuationTBond.ParameterDescriptors.Add(Me.PramDesc_sFutures_FuturesValuationTBondCTDFaceValue)
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the Vasicek model."
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.FunctionName = "sInterestRatesVasicek_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PriceZeroCouponBondSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PriceZeroCouponBondLongTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PriceZeroCouponBondVolatility)
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PriceZeroCouponBondCurrentShortTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesVasicek_PRICES.Description = "Returns the prices of a set of fixed income instruments using the Vasicek model."
        Me.FunDesc_sInterestRatesVasicek_PRICES.FunctionName = "sInterestRatesVasicek_PRICES"
        Me.FunDesc_sInterestRatesVasicek_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesVasicek_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesVasicek_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PRICESSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesVasicek_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PRICESLongTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PRICESVolatility)
        Me.FunDesc_sInterestRatesVasicek_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_PRICESCurrentShortTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_SpotYield.Description = "Returns the spot yield for the specified time using the Vasicek model."
        Me.FunDesc_sInterestRatesVasicek_SpotYield.FunctionName = "sInterestRatesVasicek_SpotYield"
        Me.FunDesc_sInterestRatesVasicek_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_SpotYieldSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesVasicek_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_SpotYieldLongTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_SpotYieldVolatility)
        Me.FunDesc_sInterestRatesVasicek_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_SpotYieldCurrentShortTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesVasicek_RAND.Description = "Returns a random short term interest rate using the Vasicek model."
        Me.FunDesc_sInterestRatesVasicek_RAND.FunctionName = "sInterestRatesVasicek_RAND"
        Me.FunDesc_sInterestRatesVasicek_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_RANDSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesVasicek_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_RANDLongTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_RANDVolatility)
        Me.FunDesc_sInterestRatesVasicek_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_RANDLastShortTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_RANDTimeInterval)
        Me.FunDesc_sInterestRatesVasicek_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_RANDUniformRandom)
        Me.FunDesc_sInterestRatesVasicek_FIT.Description = "Fits the parameters of the Vasicek model. The parameters are presented in the orde" & _
            "r that they are required in related functions."
        Me.FunDesc_sInterestRatesVasicek_FIT.FunctionName = "sInterestRatesVasicek_FIT"
        Me.FunDesc_sInterestRatesVasicek_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_FITHistoricalShortTermInterestRate)
        Me.FunDesc_sInterestRatesVasicek_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesVasicek_FITTimeInterval)
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the Cox-Ingersoll-Ross model."
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.FunctionName = "sInterestRatesCIR_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PriceZeroCouponBondSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PriceZeroCouponBondLongTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PriceZeroCouponBondSigma)
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PriceZeroCouponBondCurrentShortTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesCIR_PRICES.Description = "Returns the prices of a set of fixed income instruments using the Cox-Ingersoll-Ro" & _
            "ss model."
        Me.FunDesc_sInterestRatesCIR_PRICES.FunctionName = "sInterestRatesCIR_PRICES"
        Me.FunDesc_sInterestRatesCIR_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesCIR_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesCIR_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PRICESSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesCIR_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PRICESLongTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PRICESSigma)
        Me.FunDesc_sInterestRatesCIR_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_PRICESCurrentShortTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_SpotYield.Description = "Returns the spot yield for the specified time using the Cox-Ingersoll-Ross model."
        Me.FunDesc_sInterestRatesCIR_SpotYield.FunctionName = "sInterestRatesCIR_SpotYield"
        Me.FunDesc_sInterestRatesCIR_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_SpotYieldSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesCIR_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_SpotYieldLongTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_SpotYieldSigma)
        Me.FunDesc_sInterestRatesCIR_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_SpotYieldCurrentShortTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesCIR_RAND.Description = "Returns a random short term interest rate using the Cox-Ingersoll-Ross model."
        Me.FunDesc_sInterestRatesCIR_RAND.FunctionName = "sInterestRatesCIR_RAND"
        Me.FunDesc_sInterestRatesCIR_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_RANDSpeedOfMeanReversion)
        Me.FunDesc_sInterestRatesCIR_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_RANDLongTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_RANDSigma)
        Me.FunDesc_sInterestRatesCIR_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_RANDLastShortTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_RANDTimeInterval)
        Me.FunDesc_sInterestRatesCIR_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_RANDUniformRandom)
        Me.FunDesc_sInterestRatesCIR_FIT.Description = "Fits the parameters of the Cox-Ingersoll-Ross model. The parameters are presented " & _
            "in the order that they are required in related functions."
        Me.FunDesc_sInterestRatesCIR_FIT.FunctionName = "sInterestRatesCIR_FIT"
        Me.FunDesc_sInterestRatesCIR_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_FITHistoricalShortTermInterestRate)
        Me.FunDesc_sInterestRatesCIR_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCIR_FITTimeInterval)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.Description = "Returns the spot yield for the specified time using the Svensson model."
        Me.FunDesc_sInterestRatesSvensson_SpotYield.FunctionName = "sInterestRatesSvensson_SpotYield"
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldbeta0)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldbeta1)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldbeta2)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldbeta3)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldtau1)
        Me.FunDesc_sInterestRatesSvensson_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_SpotYieldtau2)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the Svensson model."
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.FunctionName = "sInterestRatesSvensson_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta0)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta1)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta2)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta3)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau1)
        Me.FunDesc_sInterestRatesSvensson_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau2)
        Me.FunDesc_sInterestRatesSvensson_PRICES.Description = "Returns the prices of a set of fixed income instruments using the Svensson model."
        Me.FunDesc_sInterestRatesSvensson_PRICES.FunctionName = "sInterestRatesSvensson_PRICES"
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICESbeta0)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICESbeta1)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICESbeta2)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICESbeta3)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICEStau1)
        Me.FunDesc_sInterestRatesSvensson_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_PRICEStau2)
        Me.FunDesc_sInterestRatesSvensson_FIT.Description = "Fits the parameters of the Svensson model. The parameters are presented in the ord" & _
            "er that they are required in related functions."
        Me.FunDesc_sInterestRatesSvensson_FIT.FunctionName = "sInterestRatesSvensson_FIT"
        Me.FunDesc_sInterestRatesSvensson_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_FITInstrumentPrices)
        Me.FunDesc_sInterestRatesSvensson_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_FITInstrumentCashFlows)
        Me.FunDesc_sInterestRatesSvensson_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesSvensson_FITTimeCashFlows)
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.Description = "Returns the spot yield for the specified time using the Nelson and Siegel model."
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.FunctionName = "sInterestRatesNelsonSiegel_SpotYield"
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta0)
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta1)
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta2)
        Me.FunDesc_sInterestRatesNelsonSiegel_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_SpotYieldtau)
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the Nelson and Siegel model."
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.FunctionName = "sInterestRatesNelsonSiegel_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta0)
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta1)
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta2)
        Me.FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondtau)
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.Description = "Returns the prices of a set of fixed income instruments using the Nelson and Siegel" & _
            " model."
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.FunctionName = "sInterestRatesNelsonSiegel_PRICES"
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PRICESbeta0)
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PRICESbeta1)
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PRICESbeta2)
        Me.FunDesc_sInterestRatesNelsonSiegel_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_PRICEStau)
        Me.FunDesc_sInterestRatesNelsonSiegel_FIT.Description = "Fits the parameters of the Nelson and Siegel model. The parameters are presented " & _
            "in the order that they are required in related functions."
        Me.FunDesc_sInterestRatesNelsonSiegel_FIT.FunctionName = "sInterestRatesNelsonSiegel_FIT"
        Me.FunDesc_sInterestRatesNelsonSiegel_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_FITInstrumentPrices)
        Me.FunDesc_sInterestRatesNelsonSiegel_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_FITInstrumentCashFlows)
        Me.FunDesc_sInterestRatesNelsonSiegel_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesNelsonSiegel_FITTimeCashFlows)
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the Heath-Jarrow-Morton model."
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.FunctionName = "sInterestRatesHJM_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PriceZeroCouponBondDriftAndVolatilitiesMatrix)
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PriceZeroCouponBondTenorVector)
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PriceZeroCouponBondCurrentForwardYieldCurve)
        Me.FunDesc_sInterestRatesHJM_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PriceZeroCouponBondTimeInterval)
        Me.FunDesc_sInterestRatesHJM_PRICES.Description = "Returns the prices of a set of fixed income instruments using the Heath-Jarrow-Mor" & _
            "ton model."
        Me.FunDesc_sInterestRatesHJM_PRICES.FunctionName = "sInterestRatesHJM_PRICES"
        Me.FunDesc_sInterestRatesHJM_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PRICESsInterestRatesHJM_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesHJM_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesHJM_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PRICESDriftAndVolatilitiesMatrix)
        Me.FunDesc_sInterestRatesHJM_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PRICESTenorVector)
        Me.FunDesc_sInterestRatesHJM_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PRICESCurrentForwardYieldCurve)
        Me.FunDesc_sInterestRatesHJM_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_PRICESTimeInterval)
        Me.FunDesc_sInterestRatesHJM_SpotYield.Description = "Returns the spot yield for the specified time using the Heath-Jarrow-Morton model" & _
            "."
        Me.FunDesc_sInterestRatesHJM_SpotYield.FunctionName = "sInterestRatesHJM_SpotYield"
        Me.FunDesc_sInterestRatesHJM_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesHJM_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_SpotYieldDriftAndVolatilitiesMatrix)
        Me.FunDesc_sInterestRatesHJM_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_SpotYieldTenorVector)
        Me.FunDesc_sInterestRatesHJM_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_SpotYieldCurrentForwardYieldCurve)
        Me.FunDesc_sInterestRatesHJM_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_SpotYieldTimeInterval)
        Me.FunDesc_sInterestRatesHJM_RAND.Description = "Returns a random evolution of the whole forward rate curve using the Heath-Jarrow-" & _
            "Morton model."
        Me.FunDesc_sInterestRatesHJM_RAND.FunctionName = "sInterestRatesHJM_RAND"
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDDriftAndVolatilitiesMatrix)
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDTenorVector)
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDLastForwardYieldCurve)
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDTimeInterval)
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDUniformRandom1)
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDUniformRandom2)
        Me.FunDesc_sInterestRatesHJM_RAND.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_RANDUniformRandom3)
        Me.FunDesc_sInterestRatesHJM_FIT.Description = "Fits the parameters of the Heath-Jarrow-Morton model. "
        Me.FunDesc_sInterestRatesHJM_FIT.FunctionName = "sInterestRatesHJM_FIT"
        Me.FunDesc_sInterestRatesHJM_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_FITHistoricalForwardYieldCurves)
        Me.FunDesc_sInterestRatesHJM_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_FITTenorVector)
        Me.FunDesc_sInterestRatesHJM_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesHJM_FITTimeInterval)
        Me.FunDesc_sInterestRatesCubicSpline_FIT.Description = "Fits the parameters of the cubic spline interpolation model."
        Me.FunDesc_sInterestRatesCubicSpline_FIT.FunctionName = "sInterestRatesCubicSpline_FIT"
        Me.FunDesc_sInterestRatesCubicSpline_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_FITBootstrappedSpotYieldVector)
        Me.FunDesc_sInterestRatesCubicSpline_FIT.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_FITTenorVector)
        Me.FunDesc_sInterestRatesCubicSpline_SpotYield.Description = "Returns the spot yield for the specified time using the cubic spline interpolatio" & _
            "n model."
        Me.FunDesc_sInterestRatesCubicSpline_SpotYield.FunctionName = "sInterestRatesCubicSpline_SpotYield"
        Me.FunDesc_sInterestRatesCubicSpline_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesCubicSpline_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_SpotYieldCubicSplineFittedParameters)
        Me.FunDesc_sInterestRatesCubicSpline_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the cubic spline interpolation mode" & _
            "l."
        Me.FunDesc_sInterestRatesCubicSpline_PriceZeroCouponBond.FunctionName = "sInterestRatesCubicSpline_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesCubicSpline_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesCubicSpline_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_PriceZeroCouponBondCubicSplineFittedParameters)
        Me.FunDesc_sInterestRatesCubicSpline_PRICES.Description = "Returns the prices of a set of fixed income instruments using the cubic spline int" & _
            "erpolation model."
        Me.FunDesc_sInterestRatesCubicSpline_PRICES.FunctionName = "sInterestRatesCubicSpline_PRICES"
        Me.FunDesc_sInterestRatesCubicSpline_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesCubicSpline_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesCubicSpline_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesCubicSpline_PRICESCubicSplineFittedParameters)
        Me.FunDesc_sInterestRatesFlatForward_SpotYield.Description = "Returns the spot yield for the specified time using the flat forward interpolation" & _
            " model."
        Me.FunDesc_sInterestRatesFlatForward_SpotYield.FunctionName = "sInterestRatesFlatForward_SpotYield"
        Me.FunDesc_sInterestRatesFlatForward_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_SpotYieldTimeToMaturity)
        Me.FunDesc_sInterestRatesFlatForward_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_SpotYieldBootstrappedForwardYieldVector)
        Me.FunDesc_sInterestRatesFlatForward_SpotYield.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_SpotYieldTenorVector)
        Me.FunDesc_sInterestRatesFlatForward_PriceZeroCouponBond.Description = "Returns the price of a zero coupon bond using the flat forward interpolation mode" & _
            "l."
        Me.FunDesc_sInterestRatesFlatForward_PriceZeroCouponBond.FunctionName = "sInterestRatesFlatForward_PriceZeroCouponBond"
        Me.FunDesc_sInterestRatesFlatForward_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTimeToMaturity)
        Me.FunDesc_sInterestRatesFlatForward_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondBootstrappedForwardYieldVector)
        Me.FunDesc_sInterestRatesFlatForward_PriceZeroCouponBond.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTenorVector)
        Me.FunDesc_sInterestRatesFlatForward_PRICES.Description = "Returns the prices of a set of fixed income instruments using the flat forward int" & _
            "erpolation model."
        Me.FunDesc_sInterestRatesFlatForward_PRICES.FunctionName = "sInterestRatesFlatForward_PRICES"
        Me.FunDesc_sInterestRatesFlatForward_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PRICESInstrumentCashFlows)
        Me.FunDesc_sInterestRatesFlatForward_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PRICESTimeCashFlows)
        Me.FunDesc_sInterestRatesFlatForward_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PRICESBootstrappedForwardYieldVector)
        Me.FunDesc_sInterestRatesFlatForward_PRICES.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesFlatForward_PRICESTenorVector)
        Me.FunDesc_sInterestRatesConvert_ForwardToSpot.Description = "Converts a forward yield vector to a spot yield vector."
        Me.FunDesc_sInterestRatesConvert_ForwardToSpot.FunctionName = "sInterestRatesConvert_ForwardToSpot"
        Me.FunDesc_sInterestRatesConvert_ForwardToSpot.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_ForwardToSpotForwardYieldVector)
        Me.FunDesc_sInterestRatesConvert_ForwardToSpot.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_ForwardToSpotTenorVector)
        Me.FunDesc_sInterestRatesConvert_ForwardToSpot.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_ForwardToSpotContinuousCompoundedReturns)
        Me.FunDesc_sInterestRatesConvert_SpotToForward.Description = "Converts a spot yield vector to a forward yield vector."
        Me.FunDesc_sInterestRatesConvert_SpotToForward.FunctionName = "sInterestRatesConvert_SpotToForward"
        Me.FunDesc_sInterestRatesConvert_SpotToForward.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_SpotToForwardSpotYieldVector)
        Me.FunDesc_sInterestRatesConvert_SpotToForward.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_SpotToForwardTenorVector)
        Me.FunDesc_sInterestRatesConvert_SpotToForward.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_SpotToForwardContinuousCompoundedReturns)
        Me.FunDesc_sInterestRatesConvert_ForwardToDiscountFactor.Description = "Converts a forward yield vector to a discount factors vector."
        Me.FunDesc_sInterestRatesConvert_ForwardToDiscountFactor.FunctionName = "sInterestRatesConvert_ForwardToDiscountFactor"
        Me.FunDesc_sInterestRatesConvert_ForwardToDiscountFactor.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_ForwardToDiscountFactorForwardYieldVector)
        Me.FunDesc_sInterestRatesConvert_ForwardToDiscountFactor.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_ForwardToDiscountFactorTenorVector)
        Me.FunDesc_sInterestRatesConvert_ForwardToDiscountFactor.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_ForwardToDiscountFactorContinuousCompoundedReturns)
        Me.FunDesc_sInterestRatesConvert_SpotToDiscountFactor.Description = "Converts a spot yield vector to a discount factors vector."
        Me.FunDesc_sInterestRatesConvert_SpotToDiscountFactor.FunctionName = "sInterestRatesConvert_SpotToDiscountFactor"
        Me.FunDesc_sInterestRatesConvert_SpotToDiscountFactor.ParameterDescriptors.Add(Me.PramDesc_sInterestRatesConvert_SpotToDiscountFactorSpotYieldVector)
    End Sub

End Class
