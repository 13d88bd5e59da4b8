Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express XLL Module - DO NOT EDIT!"
    'Start ADX-generated code - DO NOT EDIT!
    Private Sub InitializeComponentPart23()

        '
        'PramDesc_sOptions_EuropeanExchangeOptionVolatility2
        '
        Me.PramDesc_sOptions_EuropeanExchangeOptionVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_EuropeanExchangeOptionCorrelation
        '
        Me.PramDesc_sOptions_EuropeanExchangeOptionCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_AmericanExchangeOptionAssetPrice1
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionAssetPrice1.Description = "Price of the first asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionAssetPrice2
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionAssetPrice2.Description = "Price of the second asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionQuantityAsset1
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionQuantityAsset1.Description = "Quantity of the first asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionQuantityAsset2
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionQuantityAsset2.Description = "Quantity of the second asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionTimeToMaturity
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_AmericanExchangeOptionRiskFreeRate
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_AmericanExchangeOptionCostOfCarry1
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionCostOfCarry1.Description = "Cost of carry of the first asset."
        '
        'PramDesc_sOptions_AmericanExchangeOption_CostOfCarry2
        '
        Me.PramDesc_sOptions_AmericanExchangeOption_CostOfCarry2.Description = "Cost of carry of the second asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionVolatility1
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionVolatility1.Description = "Volatility of the first asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionVolatility2
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_AmericanExchangeOptionCorrelation
        '
        Me.PramDesc_sOptions_AmericanExchangeOptionCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionTypeFlag
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionAssetPrice1
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionAssetPrice1.Description = "Price of the first asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionAssetPrice2
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionAssetPrice2.Description = "Price of the second asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionQuantityOfAsset2
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionQuantityOfAsset2.Description = "Quantity of the second asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturity
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturityUnderlyingOption
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturityUnderlyingOption.Description = "Underlying option time to maturity."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionRiskFreeRate
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry1
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry1.Description = "Cost of carry of the first asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry2
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry2.Description = "Cost of carry of the second asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionVolatility1
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionVolatility1.Description = "Volatility of the first asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionVolatility2
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_ExchangeExchangeOptionCorrelation
        '
        Me.PramDesc_sOptions_ExchangeExchangeOptionCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinTypeFlag
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice1
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice1.Description = "Price of the first asset."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice2
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice2.Description = "Price of the second asset."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinStrikePrice
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinTimeToMaturity
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinRiskFreeRate
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry1
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry1.Description = "Cost of carry of the first asset."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry2
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry2.Description = "Cost of carry of the second asset."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinVolatility1
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinVolatility1.Description = "Volatility of the first asset."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinVolatility2
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_OptionsOnTheMaxMinCorrelation
        '
        Me.PramDesc_sOptions_OptionsOnTheMaxMinCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_SpreadApproximationCallOrPut
        '
        Me.PramDesc_sOptions_SpreadApproximationCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_SpreadApproximationFuturesPrice1
        '
        Me.PramDesc_sOptions_SpreadApproximationFuturesPrice1.Description = "Futures price of the first asset."
        '
        'PramDesc_sOptions_SpreadApproximationFuturesPrice2
        '
        Me.PramDesc_sOptions_SpreadApproximationFuturesPrice2.Description = "Futures of the second asset."
        '
        'PramDesc_sOptions_SpreadApproximationStrikePrice
        '
        Me.PramDesc_sOptions_SpreadApproximationStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_SpreadApproximationTimeToMaturity
        '
        Me.PramDesc_sOptions_SpreadApproximationTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_SpreadApproximation_RiskFreeRate
        '
        Me.PramDesc_sOptions_SpreadApproximation_RiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_SpreadApproximationVolatilityFutures1
        '
        Me.PramDesc_sOptions_SpreadApproximationVolatilityFutures1.Description = "Volatility of the futures on the first asset."
        '
        'PramDesc_sOptions_SpreadApproximationVolatilityFutures2
        '
        Me.PramDesc_sOptions_SpreadApproximationVolatilityFutures2.Description = "Volatility of the futures on the second asset."
        '
        'PramDesc_sOptions_SpreadApproximationCorrelation
        '
        Me.PramDesc_sOptions_SpreadApproximationCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackCallOrPut
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackAssetPrice
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMinimum
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMinimum.Description = "Minimum asset price."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMaximum
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMaximum.Description = "Maximum asset price."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackTimeToMaturity
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_FloatingStrikeLookback_RiskFreeRate
        '
        Me.PramDesc_sOptions_FloatingStrikeLookback_RiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackCostOfCarry
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_FloatingStrikeLookbackVolatility
        '
        Me.PramDesc_sOptions_FloatingStrikeLookbackVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_FixedStrikeLookbackCallOrPut
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_FixedStrikeLookbackAssetPrice
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_FixedStrikeLookbackAssetPriceMinimum
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackAssetPriceMinimum.Description = "Minimum asset price."
        '
        'PramDesc_sOptions_FixedStrikeLookbackAssetPriceMaximum
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackAssetPriceMaximum.Description = "Maximum asset price."
        '
        'PramDesc_sOptions_FixedStrikeLookbackStrikePrice
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_FixedStrikeLookbackTimeToMaturity
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_FixedStrikeLookback_RiskFreeRate
        '
        Me.PramDesc_sOptions_FixedStrikeLookback_RiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_FixedStrikeLookbackCostOfCarry
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_FixedStrikeLookbackVolatility
        '
        Me.PramDesc_sOptions_FixedStrikeLookbackVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_PartialFloatLBCallOrPut
        '
        Me.PramDesc_sOptions_PartialFloatLBCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_PartialFloatLBAssetPrice
        '
        Me.PramDesc_sOptions_PartialFloatLBAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_PartialFloatLBAssetPriceMinimum
        '
        Me.PramDesc_sOptions_PartialFloatLBAssetPriceMinimum.Description = "Minimum asset price."
        '
        'PramDesc_sOptions_PartialFloatLBAssetPriceMaximum
        '
        Me.PramDesc_sOptions_PartialFloatLBAssetPriceMaximum.Description = "Maximum asset price."
        '
        'PramDesc_sOptions_PartialFloatLBLengthLookbackPeriod
        '
        Me.PramDesc_sOptions_PartialFloatLBLengthLookbackPeriod.Description = "Length of the lookback period."
        '
        'PramDesc_sOptions_PartialFloatLB_TimeToMaturity
        '
        Me.PramDesc_sOptions_PartialFloatLB_TimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_PartialFloatLBRiskFreeRate
        '
        Me.PramDesc_sOptions_PartialFloatLBRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_PartialFloatLBCostOfCarry
        '
        Me.PramDesc_sOptions_PartialFloatLBCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_PartialFloatLBVolatility
        '
        Me.PramDesc_sOptions_PartialFloatLBVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_PartialFloatLBAboveBellowActualExtremum
        '
        Me.PramDesc_sOptions_PartialFloatLBAboveBellowActualExtremum.Description = "Above or bellow actual extremum."
        '
        'PramDesc_sOptions_PartialFixedLBCallOrPut
        '
        Me.PramDesc_sOptions_PartialFixedLBCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_PartialFixedLBAssetPrice
        '
        Me.PramDesc_sOptions_PartialFixedLBAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_PartialFixedLBStrikePrice
        '
        Me.PramDesc_sOptions_PartialFixedLBStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_PartialFixedLBTimeToStartLookbackPeriod
        '
        Me.PramDesc_sOptions_PartialFixedLBTimeToStartLookbackPeriod.Description = "Time to start lookback period."
        '
        'PramDesc_sOptions_PartialFixedLB_TimeToMaturity
        '
        Me.PramDesc_sOptions_PartialFixedLB_TimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_PartialFixedLBRiskFreeRate
        '
        Me.PramDesc_sOptions_PartialFixedLBRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_PartialFixedLBCostOfCarry
        '
        Me.PramDesc_sOptions_PartialFixedLBCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_PartialFixedLBVolatility
        '
        Me.PramDesc_sOptions_PartialFixedLBVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionTypeFlag
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionAssetPrice
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMinimum
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMinimum.Description = "Minimum asset price."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMaximum
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMaximum.Description = "Maximum asset price."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionFirstTimePeriod
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionFirstTimePeriod.Description = "First time period."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionTimeToMaturity
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionRiskFreeRate
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionCostOfCarry
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_ExtremeSpreadOptionVolatility
        '
        Me.PramDesc_sOptions_ExtremeSpreadOptionVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_StandardBarrierTypeFlag
        '
        Me.PramDesc_sOptions_StandardBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_StandardBarrierAssetPrice
        '
        Me.PramDesc_sOptions_StandardBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_StandardBarrierStrikePrice
        '
        Me.PramDesc_sOptions_StandardBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_StandardBarrierBarrier
        '
        Me.PramDesc_sOptions_StandardBarrierBarrier.Description = "Barrier."
        '
        'PramDesc_sOptions_StandardBarrierCashRebate
        '
        Me.PramDesc_sOptions_StandardBarrierCashRebate.Description = "Cash rebate."
        '
        'PramDesc_sOptions_StandardBarrierTimeToMaturity
        '
        Me.PramDesc_sOptions_StandardBarrierTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_StandardBarrier_RiskFreeRate
        '
        Me.PramDesc_sOptions_StandardBarrier_RiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_StandardBarrierCostOfCarry
        '
        Me.PramDesc_sOptions_StandardBarrierCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_StandardBarrierVolatility
        '
        Me.PramDesc_sOptions_StandardBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_DoubleBarrierTypeFlag
        '
        Me.PramDesc_sOptions_DoubleBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_DoubleBarrierAssetPrice
        '
        Me.PramDesc_sOptions_DoubleBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_DoubleBarrierStrikePrice
        '
        Me.PramDesc_sOptions_DoubleBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_DoubleBarrierDiscreteAdjustedLowerBarrier
        '
        Me.PramDesc_sOptions_DoubleBarrierDiscreteAdjustedLowerBarrier.Description = "Discrete adjusted lower barrier."
        '
        'PramDesc_sOptions_DoubleBarrierDiscreteAdjustedUpperBarrier
        '
        Me.PramDesc_sOptions_DoubleBarrierDiscreteAdjustedUpperBarrier.Description = "Discrete adjusted upper barrier."
        '
        'PramDesc_sOptions_DoubleBarrierTimeToMaturity
        '
        Me.PramDesc_sOptions_DoubleBarrierTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_DoubleBarrier_RiskFreeRate
        '
        Me.PramDesc_sOptions_DoubleBarrier_RiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_DoubleBarrierCostOfCarry
        '
        Me.PramDesc_sOptions_DoubleBarrierCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_DoubleBarrierVolatility
        '
        Me.PramDesc_sOptions_DoubleBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_DoubleBarrierUpperCurvature
        '
        Me.PramDesc_sOptions_DoubleBarrierUpperCurvature.Description = "Upper curvature."
        '
        'PramDesc_sOptions_DoubleBarrierLowerCurvature
        '
        Me.PramDesc_sOptions_DoubleBarrierLowerCurvature.Description = "Lower curvature."
        '
        'PramDesc_sOptions_PartialTimeBarrierTypeFlag
        '
        Me.PramDesc_sOptions_PartialTimeBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_PartialTimeBarrierAssetPrice
        '
        Me.PramDesc_sOptions_PartialTimeBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_PartialTimeBarrierStrikePrice
        '
        Me.PramDesc_sOptions_PartialTimeBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_PartialTimeBarrierBarrier
        '
        Me.PramDesc_sOptions_PartialTimeBarrierBarrier.Description = "Barrier."
        '
        'PramDesc_sOptions_PartialTimeBarrier_TimeToMaturity1
        '
        Me.PramDesc_sOptions_PartialTimeBarrier_TimeToMaturity1.Description = "Time to maturity 1."
        '
        'PramDesc_sOptions_PartialTimeBarrierTimeToMaturity2
        '
        Me.PramDesc_sOptions_PartialTimeBarrierTimeToMaturity2.Description = "Time to maturity 2."
        '
        'PramDesc_sOptions_PartialTimeBarrierRiskFreeRate
        '
        Me.PramDesc_sOptions_PartialTimeBarrierRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_PartialTimeBarrierCostOfCarry
        '
        Me.PramDesc_sOptions_PartialTimeBarrierCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_PartialTimeBarrierVolatility
        '
        Me.PramDesc_sOptions_PartialTimeBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_TwoAssetBarrierTypeFlag
        '
        Me.PramDesc_sOptions_TwoAssetBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_TwoAssetBarrierAssetPrice1
        '
        Me.PramDesc_sOptions_TwoAssetBarrierAssetPrice1.Description = "Price of the first asset."
        '
        'PramDesc_sOptions_TwoAssetBarrierAssetPrice2
        '
        Me.PramDesc_sOptions_TwoAssetBarrierAssetPrice2.Description = "Price of the second asset."
        '
        'PramDesc_sOptions_TwoAssetBarrierStrikePrice
        '
        Me.PramDesc_sOptions_TwoAssetBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_TwoAssetBarrierBarrier
        '
        Me.PramDesc_sOptions_TwoAssetBarrierBarrier.Description = "Barrier."
        '
        'PramDesc_sOptions_TwoAssetBarrier_TimeToMaturity
        '
        Me.PramDesc_sOptions_TwoAssetBarrier_TimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_TwoAssetBarrierRiskFreeRate
        '
        Me.PramDesc_sOptions_TwoAssetBarrierRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_TwoAssetBarrierCostOfCarry1
        '
        Me.PramDesc_sOptions_TwoAssetBarrierCostOfCarry1.Description = "Cost of carry of the first asset."
        '
        'PramDesc_sOptions_TwoAssetBarrierCostOfCarry2
        '
        Me.PramDesc_sOptions_TwoAssetBarrierCostOfCarry2.Description = "Cost of carry of the second asset."
        '
        'PramDesc_sOptions_TwoAssetBarrierVolatility1
        '
        Me.PramDesc_sOptions_TwoAssetBarrierVolatility1.Description = "Volatility of the first asset."
        '
        'PramDesc_sOptions_TwoAssetBarrierVolatility2
        '
        Me.PramDesc_sOptions_TwoAssetBarrierVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_TwoAssetBarrierCorrelation
        '
        Me.PramDesc_sOptions_TwoAssetBarrierCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierTypeFlag
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierAssetPrice1
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierAssetPrice1.Description = "Price of the first asset."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierAssetPrice2
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierAssetPrice2.Description = "Price of the second asset."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierStrikePrice
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierBarrier
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierBarrier.Description = "Barrier."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierBarrierLifeTime
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierBarrierLifeTime.Description = "BarrierLifeTime"
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierTimeToMaturity
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrier_RiskFreeRate
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrier_RiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierCostOfCarry1
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierCostOfCarry1.Description = "Cost of carry of the first asset."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierCostOfCarry2
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierCostOfCarry2.Description = "Cost of carry of the second asset."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility1
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility1.Description = "Volatility of the first asset."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility2
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_PartialTimeTwoAssetBarrierCorrelation
        '
        Me.PramDesc_sOptions_PartialTimeTwoAssetBarrierCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_LookBarrierTypeFlag
        '
        Me.PramDesc_sOptions_LookBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_LookBarrierAssetPrice
        '
        Me.PramDesc_sOptions_LookBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_LookBarrierStrikePrice
        '
        Me.PramDesc_sOptions_LookBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_LookBarrierBarrier
        '
        Me.PramDesc_sOptions_LookBarrierBarrier.Description = "Barrier"
        '
        'PramDesc_sOptions_LookBarrierBarrierLifeTime
        '
        Me.PramDesc_sOptions_LookBarrierBarrierLifeTime.Description = "Barrier life time."
        '
        'PramDesc_sOptions_LookBarrierTimeToMaturity
        '
        Me.PramDesc_sOptions_LookBarrierTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_LookBarrierRiskFreeRate
        '
        Me.PramDesc_sOptions_LookBarrierRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_LookBarrierCostOfCarry
        '
        Me.PramDesc_sOptions_LookBarrierCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_LookBarrierVolatility
        '
        Me.PramDesc_sOptions_LookBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_DiscreteAdjustedBarrierAssetPrice
        '
        Me.PramDesc_sOptions_DiscreteAdjustedBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_DiscreteAdjustedBarrierBarrier
        '
        Me.PramDesc_sOptions_DiscreteAdjustedBarrierBarrier.Description = "Barrier."
        '
        'PramDesc_sOptions_DiscreteAdjustedBarrierVolatility
        '
        Me.PramDesc_sOptions_DiscreteAdjustedBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_DiscreteAdjustedBarrierTimeInterval
        '
        Me.PramDesc_sOptions_DiscreteAdjustedBarrierTimeInterval.Description = "Time interval."
        '
        'PramDesc_sOptions_SoftBarrierTypeFlag
        '
        Me.PramDesc_sOptions_SoftBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_SoftBarrierAssetPrice
        '
        Me.PramDesc_sOptions_SoftBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_SoftBarrierStrikePrice
        '
        Me.PramDesc_sOptions_SoftBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_SoftBarrier_LowerBarrier
        '
        Me.PramDesc_sOptions_SoftBarrier_LowerBarrier.Description = "Lower barrier."
        '
        'PramDesc_sOptions_SoftBarrierUpperBarrier
        '
        Me.PramDesc_sOptions_SoftBarrierUpperBarrier.Description = "Upper barrier."
        '
        'PramDesc_sOptions_SoftBarrierTimeToMaturity
        '
        Me.PramDesc_sOptions_SoftBarrierTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_SoftBarrierRiskFreeRate
        '
        Me.PramDesc_sOptions_SoftBarrierRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_SoftBarrierCostOfCarry
        '
        Me.PramDesc_sOptions_SoftBarrierCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_SoftBarrierVolatility
        '
        Me.PramDesc_sOptions_SoftBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_GapOptionCallOrPut
        '
        Me.PramDesc_sOptions_GapOptionCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_GapOptionAssetPrice
        '
        Me.PramDesc_sOptions_GapOptionAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_GapOptionStrikePrice1
        '
        Me.PramDesc_sOptions_GapOptionStrikePrice1.Description = "Strike price of the first asset."
        '
        'PramDesc_sOptions_GapOptionStrikePrice2
        '
        Me.PramDesc_sOptions_GapOptionStrikePrice2.Description = "Strike price of the second asset."
        '
        'PramDesc_sOptions_GapOption_TimeToMaturity
        '
        Me.PramDesc_sOptions_GapOption_TimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_GapOptionRiskFreeRate
        '
        Me.PramDesc_sOptions_GapOptionRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_GapOptionCostOfCarry
        '
        Me.PramDesc_sOptions_GapOptionCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_GapOptionVolatility
        '
        Me.PramDesc_sOptions_GapOptionVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_CashOrNothingCallOrPut
        '
        Me.PramDesc_sOptions_CashOrNothingCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_CashOrNothingAssetPrice
        '
        Me.PramDesc_sOptions_CashOrNothingAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_CashOrNothingStrikePrice
        '
        Me.PramDesc_sOptions_CashOrNothingStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_CashOrNothingCash
        '
        Me.PramDesc_sOptions_CashOrNothingCash.Description = "Cash."
        '
        'PramDesc_sOptions_CashOrNothingTimeToMaturity
        '
        Me.PramDesc_sOptions_CashOrNothingTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_CashOrNothingRiskFreeRate
        '
        Me.PramDesc_sOptions_CashOrNothingRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_CashOrNothingCostOfCarry
        '
        Me.PramDesc_sOptions_CashOrNothingCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_CashOrNothingVolatility
        '
        Me.PramDesc_sOptions_CashOrNothingVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingTypeFlag
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice1
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice1.Description = "Price of the first asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice2
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice2.Description = "Price of the second asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice1
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice1.Description = "Strike price of the first asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice2
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice2.Description = "Strike price of the second asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingCash
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingCash.Description = "Cash."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingTimeToMaturity
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingRiskFreeRate
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothing_CostOfCarry1
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothing_CostOfCarry1.Description = "Cost of carry of the first asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingCostOfCarry2
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingCostOfCarry2.Description = "Cost of carry of the second asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingVolatility1
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingVolatility1.Description = "Volatility of the first asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingVolatility2
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingVolatility2.Description = "Volatility of the second asset."
        '
        'PramDesc_sOptions_TwoAssetCashOrNothingCorrelation
        '
        Me.PramDesc_sOptions_TwoAssetCashOrNothingCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_AssetOrNothingCallOrPut
        '
        Me.PramDesc_sOptions_AssetOrNothingCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_AssetOrNothingAssetPrice
        '
        Me.PramDesc_sOptions_AssetOrNothingAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_AssetOrNothingStrikePrice
        '
        Me.PramDesc_sOptions_AssetOrNothingStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_AssetOrNothingTimeToMaturity
        '
        Me.PramDesc_sOptions_AssetOrNothingTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_AssetOrNothingRiskFreeRate
        '
        Me.PramDesc_sOptions_AssetOrNothingRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_AssetOrNothingCostOfCarry
        '
        Me.PramDesc_sOptions_AssetOrNothingCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_AssetOrNothingVolatility
        '
        Me.PramDesc_sOptions_AssetOrNothingVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_SuperShareAssetPrice
        '
        Me.PramDesc_sOptions_SuperShareAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_SuperShareLowerStrikePrice
        '
        Me.PramDesc_sOptions_SuperShareLowerStrikePrice.Description = "Lower strike price."
        '
        'PramDesc_sOptions_SuperShareUpperStrikePrice
        '
        Me.PramDesc_sOptions_SuperShareUpperStrikePrice.Description = "Upper strike price."
        '
        'PramDesc_sOptions_SuperShareTimeToMaturity
        '
        Me.PramDesc_sOptions_SuperShareTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_SuperShareRiskFreeRate
        '
        Me.PramDesc_sOptions_SuperShareRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_SuperShareCostOfCarry
        '
        Me.PramDesc_sOptions_SuperShareCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_SuperShareVolatility
        '
        Me.PramDesc_sOptions_SuperShareVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_BinaryBarrierTypeFlag
        '
        Me.PramDesc_sOptions_BinaryBarrierTypeFlag.Description = "Type flag. Insert function via Financial Toolbox wizard for description."
        '
        'PramDesc_sOptions_BinaryBarrierAssetPrice
        '
        Me.PramDesc_sOptions_BinaryBarrierAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_BinaryBarrierStrikePrice
        '
        Me.PramDesc_sOptions_BinaryBarrierStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_BinaryBarrierBarrier
        '
        Me.PramDesc_sOptions_BinaryBarrierBarrier.Description = "Barrier."
        '
        'PramDesc_sOptions_BinaryBarrierCash
        '
        Me.PramDesc_sOptions_BinaryBarrierCash.Description = "Cash."
        '
        'PramDesc_sOptions_BinaryBarrierTimeToMaturity
        '
        Me.PramDesc_sOptions_BinaryBarrierTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_BinaryBarrierRiskFreeRate
        '
        Me.PramDesc_sOptions_BinaryBarrierRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_BinaryBarrierCostOfCarry
        '
        Me.PramDesc_sOptions_BinaryBarrierCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_BinaryBarrierVolatility
        '
        Me.PramDesc_sOptions_BinaryBarrierVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionCallOrPut
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionAssetPrice
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionAveragePrice
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionAveragePrice.Description = "Average price."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionStrikePrice
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_GeometricAverageRateOption_OriginalTimeToMaturity
        '
        Me.PramDesc_sOptions_GeometricAverageRateOption_OriginalTimeToMaturity.Description = "Original time to maturity."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionRemainingTimeToMaturity
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionRemainingTimeToMaturity.Description = "Remaining time to maturity."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionRiskFreeRate
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionCostOfCarry
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_GeometricAverageRateOptionVolatility
        '
        Me.PramDesc_sOptions_GeometricAverageRateOptionVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianCallOrPut
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianAssetPrice
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianAveragePrice
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianAveragePrice.Description = "Average price."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianStrikePrice
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_TurnbullWakemanAsian_OriginalTimeToMaturity
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsian_OriginalTimeToMaturity.Description = "Original time to maturity."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianRemainingTimeToMaturity
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianRemainingTimeToMaturity.Description = "Remaining time to maturity."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianTimeToStartAveragePeriod
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianTimeToStartAveragePeriod.Description = "Time to start averaging period."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianRiskFreeRate
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianCostOfCarry
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_TurnbullWakemanAsianVolatility
        '
        Me.PramDesc_sOptions_TurnbullWakemanAsianVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_LevyAsianCallOrPut
        '
        Me.PramDesc_sOptions_LevyAsianCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_LevyAsianAssetPrice
        '
        Me.PramDesc_sOptions_LevyAsianAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_LevyAsianAveragePrice
        '
        Me.PramDesc_sOptions_LevyAsianAveragePrice.Description = "Average price."
        '
        'PramDesc_sOptions_LevyAsianStrikePrice
        '
        Me.PramDesc_sOptions_LevyAsianStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_LevyAsian_OriginalTimeToMaturity
        '
        Me.PramDesc_sOptions_LevyAsian_OriginalTimeToMaturity.Description = "Original time to maturity."
        '
        'PramDesc_sOptions_LevyAsianRemainingTimeToMaturity
        '
        Me.PramDesc_sOptions_LevyAsianRemainingTimeToMaturity.Description = "Remaining time to maturity."
        '
        'PramDesc_sOptions_LevyAsianRiskFreeRate
        '
        Me.PramDesc_sOptions_LevyAsianRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_LevyAsianCostOfCarry
        '
        Me.PramDesc_sOptions_LevyAsianCostOfCarry.Description = "Cost of carry."
        '
        'PramDesc_sOptions_LevyAsianVolatility
        '
        Me.PramDesc_sOptions_LevyAsianVolatility.Description = "Volatility."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCallOrPut
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyExchangeRate
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyExchangeRate.Description = "Exchange rate."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyAssetPrice
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyStrikePrice
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyTimeToMaturity
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrency_DomesticRiskFreeRate
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrency_DomesticRiskFreeRate.Description = "Domestic risk free rate."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyDividendYield
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyDividendYield.Description = "Dividend yield."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityStock
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityStock.Description = "Stock volatility."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityCurrency
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityCurrency.Description = "Currency volatility."
        '
        'PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCorrelation
        '
        Me.PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_QuantoCallOrPut
        '
        Me.PramDesc_sOptions_QuantoCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_QuantoFixedExchangeRate
        '
        Me.PramDesc_sOptions_QuantoFixedExchangeRate.Description = "Fixed exchange rate."
        '
        'PramDesc_sOptions_QuantoAssetPrice
        '
        Me.PramDesc_sOptions_QuantoAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_QuantoStrikePrice
        '
        Me.PramDesc_sOptions_QuantoStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_QuantoTimeToMaturity
        '
        Me.PramDesc_sOptions_QuantoTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_QuantoDomesticRiskFreeRate
        '
        Me.PramDesc_sOptions_QuantoDomesticRiskFreeRate.Description = "Domestic risk free rate."
        '
        'PramDesc_sOptions_Quanto_ForeignRiskFreeRate
        '
        Me.PramDesc_sOptions_Quanto_ForeignRiskFreeRate.Description = "Foreign risk free rate."
        '
        'PramDesc_sOptions_QuantoDividendYield
        '
        Me.PramDesc_sOptions_QuantoDividendYield.Description = "Dividend yield."
        '
        'PramDesc_sOptions_QuantoVolatilityStock
        '
        Me.PramDesc_sOptions_QuantoVolatilityStock.Description = "Stock volatility."
        '
        'PramDesc_sOptions_QuantoVolatilityCurrency
        '
        Me.PramDesc_sOptions_QuantoVolatilityCurrency.Description = "Currency volatility."
        '
        'PramDesc_sOptions_QuantoCorrelation
        '
        Me.PramDesc_sOptions_QuantoCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_EquityLinkedFXOCallOrPut
        '
        Me.PramDesc_sOptions_EquityLinkedFXOCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_EquityLinkedFXOExchangeRate
        '
        Me.PramDesc_sOptions_EquityLinkedFXOExchangeRate.Description = "Exchange rate."
        '
        'PramDesc_sOptions_EquityLinkedFXOAssetPrice
        '
        Me.PramDesc_sOptions_EquityLinkedFXOAssetPrice.Description = "Asset price."
        '
        'PramDesc_sOptions_EquityLinkedFXOStrikePrice
        '
        Me.PramDesc_sOptions_EquityLinkedFXOStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_EquityLinkedFXOTimeToMaturity
        '
        Me.PramDesc_sOptions_EquityLinkedFXOTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_EquityLinkedFXO_DomesticRiskFreeRate
        '
        Me.PramDesc_sOptions_EquityLinkedFXO_DomesticRiskFreeRate.Description = "Domestic risk free rate."
        '
        'PramDesc_sOptions_EquityLinkedFXOForeignRiskFreeRate
        '
        Me.PramDesc_sOptions_EquityLinkedFXOForeignRiskFreeRate.Description = "Foreign risk free rate."
        '
        'PramDesc_sOptions_EquityLinkedFXODividendYield
        '
        Me.PramDesc_sOptions_EquityLinkedFXODividendYield.Description = "Dividend yield."
        '
        'PramDesc_sOptions_EquityLinkedFXOVolatilityStock
        '
        Me.PramDesc_sOptions_EquityLinkedFXOVolatilityStock.Description = "Stock volatility."
        '
        'PramDesc_sOptions_EquityLinkedFXOVolatilityCurrency
        '
        Me.PramDesc_sOptions_EquityLinkedFXOVolatilityCurrency.Description = "Currency volatility."
        '
        'PramDesc_sOptions_EquityLinkedFXOCorrelation
        '
        Me.PramDesc_sOptions_EquityLinkedFXOCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_TakeoverFXoptionValueForeignFirm
        '
        Me.PramDesc_sOptions_TakeoverFXoptionValueForeignFirm.Description = "Value of foreign firm."
        '
        'PramDesc_sOptions_TakeoverFXoptionNumberOfCurrencyUnits
        '
        Me.PramDesc_sOptions_TakeoverFXoptionNumberOfCurrencyUnits.Description = "Number of currency units."
        '
        'PramDesc_sOptions_TakeoverFXoptionExchangeRate
        '
        Me.PramDesc_sOptions_TakeoverFXoptionExchangeRate.Description = "Exchange rate."
        '
        'PramDesc_sOptions_TakeoverFXoptionStrikePrice
        '
        Me.PramDesc_sOptions_TakeoverFXoptionStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_TakeoverFXoptionTimeToExpiration
        '
        Me.PramDesc_sOptions_TakeoverFXoptionTimeToExpiration.Description = "Time to expiration."
        '
        'PramDesc_sOptions_TakeoverFXoptionDomesticRiskFreeRate
        '
        Me.PramDesc_sOptions_TakeoverFXoptionDomesticRiskFreeRate.Description = "Domestic risk free rate."
        '
        'PramDesc_sOptions_TakeoverFXoptionForeignRiskFreeRate
        '
        Me.PramDesc_sOptions_TakeoverFXoptionForeignRiskFreeRate.Description = "Foreign risk free rate."
        '
        'PramDesc_sOptions_TakeoverFXoptionVolatilityStock
        '
        Me.PramDesc_sOptions_TakeoverFXoptionVolatilityStock.Description = "Stock volatility."
        '
        'PramDesc_sOptions_TakeoverFXoptionVolatilityCurrency
        '
        Me.PramDesc_sOptions_TakeoverFXoptionVolatilityCurrency.Description = "Currency volatility."
        '
        'PramDesc_sOptions_TakeoverFXoptionCorrelation
        '
        Me.PramDesc_sOptions_TakeoverFXoptionCorrelation.Description = "Correlation."
        '
        'PramDesc_sOptions_SwaptionPayerOrReceiver
        '
        Me.PramDesc_sOptions_SwaptionPayerOrReceiver.Description = "Payer or receiver."
        '
        'PramDesc_sOptions_SwaptionTenorOfSwapInYears
        '
        Me.PramDesc_sOptions_SwaptionTenorOfSwapInYears.Description = "Tenor of swap in years."
        '
        'PramDesc_sOptions_SwaptionCompoundingsPerYear
        '
        Me.PramDesc_sOptions_SwaptionCompoundingsPerYear.Description = "Compoundings per year."
        '
        'PramDesc_sOptions_SwaptionUnderlyingSwapRate
        '
        Me.PramDesc_sOptions_SwaptionUnderlyingSwapRate.Description = "Underlying swap rate."
        '
        'PramDesc_sOptions_SwaptionStrikePrice
        '
        Me.PramDesc_sOptions_SwaptionStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_SwaptionTimeToMaturity
        '
        Me.PramDesc_sOptions_SwaptionTimeToMaturity.Description = "Time to maturity."
        '
        'PramDesc_sOptions_SwaptionRiskFreeRate
        '
        Me.PramDesc_sOptions_SwaptionRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sOptions_SwaptionSwapRateVolatility
        '
        Me.PramDesc_sOptions_SwaptionSwapRateVolatility.Description = "Swap rate volatility."
        '
        'PramDesc_sOptions_VasicekBondOptionCallOrPut
        '
        Me.PramDesc_sOptions_VasicekBondOptionCallOrPut.Description = "Call or put."
        '
        'PramDesc_sOptions_VasicekBondOptionFaceValue
        '
        Me.PramDesc_sOptions_VasicekBondOptionFaceValue.Description = "Face value."
        '
        'PramDesc_sOptions_VasicekBondOptionStrikePrice
        '
        Me.PramDesc_sOptions_VasicekBondOptionStrikePrice.Description = "Strike price."
        '
        'PramDesc_sOptions_VasicekBondOptionTimeToBondMaturity
        '
        Me.PramDesc_sOptions_VasicekBondOptionTimeToBondMaturity.Description = "Time to bond maturity."
        '
        'PramDesc_sOptions_VasicekBondOptionTimeToOptionExpiration
        '
        Me.PramDesc_sOptions_VasicekBondOptionTimeToOptionExpiration.Description = "Time to option expiration."
        '
        'PramDesc_sOptions_VasicekBondOption_InterestRate
        '
        Me.PramDesc_sOptions_VasicekBondOption_InterestRate.Description = "Interest rate."
        '
        'PramDesc_sOptions_VasicekBondOptionMeanReversionLevel
        '
        Me.PramDesc_sOptions_VasicekBondOptionMeanReversionLevel.Description = "Mean reversion level."
        '
        'PramDesc_sOptions_VasicekBondOptionSpeedOfMeanReversion
        '
        Me.PramDesc_sOptions_VasicekBondOptionSpeedOfMeanReversion.Description = "Speed of mean reversion."
        '
        'PramDesc_sOptions_VasicekBondOptionVolatility
        '
        Me.PramDesc_sOptions_VasicekBondOptionVolatility.Description = "Volatility."
        '
        'PramDesc_sGetYahooCurrentQuotesymbols
        '
        Me.PramDesc_sGetYahooCurrentQuotesymbols.Description = "Stock tickers vector."
        '
        'PramDesc_sGetYahooCurrentQuotefield
        '
        Me.PramDesc_sGetYahooCurrentQuotefield.Description = "Fields vector. Field options: AskRealTime, BidRealTime, ChangeRealTime, Currency."
        '
        'PramDesc_sGetYahooHistoricalQuotessymbols
        '
        Me.PramDesc_sGetYahooHistoricalQuotessymbols.Description = "Stock tickers vector."
        '
        'PramDesc_sGetYahooHistoricalQuotesStartDate
        '
        Me.PramDesc_sGetYahooHistoricalQuotesStartDate.Description = "Start date."
        '
        'PramDesc_sGetYahooHistoricalQuotesEndDate
        '
        Me.PramDesc_sGetYahooHistoricalQuotesEndDate.Description = "End date."
        '
        'PramDesc_sGetYahooHistoricalQuotesDayOrWeekOrMonth
        '
        Me.PramDesc_sGetYahooHistoricalQuotesDayOrWeekOrMonth.Description = "Time series frequency."
        '
        'PramDesc_sGetYahooHistoricalQuotesFields
        '
        Me.PramDesc_sGetYahooHistoricalQuotesFields.Description = "Optional. Fields vector. Field options: Date, Open, High, Low, Close, Volume, Adj Close or empty for all fields (default = empty)."
        '
        'PramDesc_sCalendarWeekdayHolidaysCalendarName
        '
        Me.PramDesc_sCalendarWeekdayHolidaysCalendarName.Description = "Calendar name."
        '
        'PramDesc_sCalendarWeekdayHolidaysFromDate
        '
        Me.PramDesc_sCalendarWeekdayHolidaysFromDate.Description = "Start date."
        '
        'PramDesc_sCalendarWeekdayHolidaysToDate
        '
        Me.PramDesc_sCalendarWeekdayHolidaysToDate.Description = "End date."
        '
        'PramDesc_sBusinessDaysBetweenStartDate
        '
        Me.PramDesc_sBusinessDaysBetweenStartDate.Description = "Start date."
        '
        'PramDesc_sBusinessDaysBetweenEndDate
        '
        Me.PramDesc_sBusinessDaysBetweenEndDate.Description = "End date."
        '
        'PramDesc_sIsBusinessDayDayAsInteger
        '
        Me.PramDesc_sIsBusinessDayDayAsInteger.Description = "Day."
        '
        'PramDesc_sSequenceOfBusinessDaysSinceStartDate
        '
        Me.PramDesc_sSequenceOfBusinessDaysSinceStartDate.Description = "Start date."
        '
        'PramDesc_sSequenceOfBusinessDaysSinceNumberOfWorkDays
        '
        Me.PramDesc_sSequenceOfBusinessDaysSinceNumberOfWorkDays.Description = "Number of workdays."
        '
        'PramDesc_sSequenceOfBusinessDaysSinceByCol
        '
        Me.PramDesc_sSequenceOfBusinessDaysSinceByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfBusinessDaysBetweenStartDate
        '
        Me.PramDesc_sSequenceOfBusinessDaysBetweenStartDate.Description = "Start date."
        '
        'PramDesc_sSequenceOfBusinessDaysBetweenEndDate
        '
        Me.PramDesc_sSequenceOfBusinessDaysBetweenEndDate.Description = "End date."
        '
        'PramDesc_sSequenceOfBusinessDaysBetweenByCol
        '
        Me.PramDesc_sSequenceOfBusinessDaysBetweenByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInMonthReferenceDate
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInMonthReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInMonthNumberOfMonths
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInMonthNumberOfMonths.Description = "Number of months."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInMonthByCol
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInMonthByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNReferenceDate
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNNumberOfMonths
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNNumberOfMonths.Description = "Number of months."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNDayNOfTheMonth
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNDayNOfTheMonth.Description = "Day number."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNByCol
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNReferenceDate
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNNumberOfMonths
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNNumberOfMonths.Description = "Number of months."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNDayNOfTheMonth
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNDayNOfTheMonth.Description = "Day number."
        '
        'PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNByCol
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInQuarterReferenceDate
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInQuarterReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInQuarterNumberOfQuarters
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInQuarterNumberOfQuarters.Description = "Number of quarters."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInQuarterByCol
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInQuarterByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInYearReferenceDate
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInYearReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInYearNumberOfYears
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInYearNumberOfYears.Description = "Number of years."
        '
        'PramDesc_sSequenceOfFirstBusinessDayInYearByCol
        '
        Me.PramDesc_sSequenceOfFirstBusinessDayInYearByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfLastBusinessDayInMonthReferenceDate
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInMonthReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfLastBusinessDayInMonthNumberOfMonths
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInMonthNumberOfMonths.Description = "Number of months."
        '
        'PramDesc_sSequenceOfLastBusinessDayInMonthByCol
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInMonthByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfLastBusinessDayInQuarterReferenceDate
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInQuarterReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfLastBusinessDayInQuarterNumberOfQuarters
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInQuarterNumberOfQuarters.Description = "Number of quarters."
        '
        'PramDesc_sSequenceOfLastBusinessDayInQuarterByCol
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInQuarterByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sSequenceOfLastBusinessDayInYearReferenceDate
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInYearReferenceDate.Description = "Reference date."
        '
        'PramDesc_sSequenceOfLastBusinessDayInYearNumberOfYears
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInYearNumberOfYears.Description = "Number of years."
        '
        'PramDesc_sSequenceOfLastBusinessDayInYearByCol
        '
        Me.PramDesc_sSequenceOfLastBusinessDayInYearByCol.Description = "Optional. Returns sequence in column (default = TRUE)."
        '
        'PramDesc_sBusinessDaysAfterStartDate
        '
        Me.PramDesc_sBusinessDaysAfterStartDate.Description = "Start date."
        '
        'PramDesc_sBusinessDaysAfterNumberOfBusinessDays
        '
        Me.PramDesc_sBusinessDaysAfterNumberOfBusinessDays.Description = "Number of business days."
        '
        'PramDesc_sPortfolio_MarkowitzTargetReturn
        '
        Me.PramDesc_sPortfolio_MarkowitzTargetReturn.Description = "Target return."
        '
        'PramDesc_sPortfolio_MarkowitzMean
        '
        Me.PramDesc_sPortfolio_MarkowitzMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_MarkowitzCovariance
        '
        Me.PramDesc_sPortfolio_MarkowitzCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_MarkowitzLongOnly
        '
        Me.PramDesc_sPortfolio_MarkowitzLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_Markowitz2TargetStandardDeviation
        '
        Me.PramDesc_sPortfolio_Markowitz2TargetStandardDeviation.Description = "Target standard deviation."
        '
        'PramDesc_sPortfolio_Markowitz2Mean
        '
        Me.PramDesc_sPortfolio_Markowitz2Mean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_Markowitz2Covariance
        '
        Me.PramDesc_sPortfolio_Markowitz2Covariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_Markowitz2LongOnly
        '
        Me.PramDesc_sPortfolio_Markowitz2LongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_MarkowitzMinimumVarianceCovariance
        '
        Me.PramDesc_sPortfolio_MarkowitzMinimumVarianceCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_MarkowitzMinimumVarianceLongOnly
        '
        Me.PramDesc_sPortfolio_MarkowitzMinimumVarianceLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_MarkowitzTangencyRiskFreeRate
        '
        Me.PramDesc_sPortfolio_MarkowitzTangencyRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sPortfolio_MarkowitzTangencyMean
        '
        Me.PramDesc_sPortfolio_MarkowitzTangencyMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_MarkowitzTangencyCovariance
        '
        Me.PramDesc_sPortfolio_MarkowitzTangencyCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_MarkowitzTangencyLongOnly
        '
        Me.PramDesc_sPortfolio_MarkowitzTangencyLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_EfficientFrontierMarkowitzMean
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMarkowitzMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_EfficientFrontierMarkowitzCovariance
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMarkowitzCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_EfficientFrontierMarkowitzLongOnly
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMarkowitzLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_EfficientFrontierMarkowitzNumberOfFrontierPoints
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMarkowitzNumberOfFrontierPoints.Description = "OptionalNumberOfFrontierPoints"
        '
        'PramDesc_sPortfolio_EfficientFrontierMarkowitzLastPointMean
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMarkowitzLastPointMean.Description = "OptionalLastPointMean"
        '
        'PramDesc_sPortfolio_MeanVarianceTargetReturn
        '
        Me.PramDesc_sPortfolio_MeanVarianceTargetReturn.Description = "Target return."
        '
        'PramDesc_sPortfolio_MeanVarianceMean
        '
        Me.PramDesc_sPortfolio_MeanVarianceMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_MeanVarianceCovariance
        '
        Me.PramDesc_sPortfolio_MeanVarianceCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_MeanVarianceLongOnly
        '
        Me.PramDesc_sPortfolio_MeanVarianceLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_EfficientFrontierMeanCVaRSignificanceLevel
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMeanCVaRSignificanceLevel.Description = "SignificanceLevel"
        '
        'PramDesc_sPortfolio_EfficientFrontierMeanCVaRReturnsSeries
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMeanCVaRReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_EfficientFrontierMeanCVaRLongOnly
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMeanCVaRLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_EfficientFrontierMeanCVaRNumberOfFrontierPoints
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMeanCVaRNumberOfFrontierPoints.Description = "OptionalNumberOfFrontierPoints"
        '
        'PramDesc_sPortfolio_EfficientFrontierMeanCVaRLastPointMean
        '
        Me.PramDesc_sPortfolio_EfficientFrontierMeanCVaRLastPointMean.Description = "OptionalLastPointMean"
        '
        'PramDesc_sPortfolio_MeanCVaRTargetReturn
        '
        Me.PramDesc_sPortfolio_MeanCVaRTargetReturn.Description = "Target return."
        '
        'PramDesc_sPortfolio_MeanCVaRSignificanceLevel
        '
        Me.PramDesc_sPortfolio_MeanCVaRSignificanceLevel.Description = "SignificanceLevel"
        '
        'PramDesc_sPortfolio_MeanCVaRReturnsSeries
        '
        Me.PramDesc_sPortfolio_MeanCVaRReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_MeanCVaRLongOnly
        '
        Me.PramDesc_sPortfolio_MeanCVaRLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_MeanCVaRMinimumCVaRSignificanceLevel
        '
        Me.PramDesc_sPortfolio_MeanCVaRMinimumCVaRSignificanceLevel.Description = "SignificanceLevel"
        '
        'PramDesc_sPortfolio_MeanCVaRMinimumCVaRReturnsSeries
        '
        Me.PramDesc_sPortfolio_MeanCVaRMinimumCVaRReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_MeanCVaRMinimumCVaRLongOnly
        '
        Me.PramDesc_sPortfolio_MeanCVaRMinimumCVaRLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_MeanCVaRTangencyRiskFreeRate
        '
        Me.PramDesc_sPortfolio_MeanCVaRTangencyRiskFreeRate.Description = "Risk free rate."
        '
        'PramDesc_sPortfolio_MeanCVaRTangencySignificanceLevel
        '
        Me.PramDesc_sPortfolio_MeanCVaRTangencySignificanceLevel.Description = "SignificanceLevel"
        '
        'PramDesc_sPortfolio_MeanCVaRTangencyReturnsSeries
        '
        Me.PramDesc_sPortfolio_MeanCVaRTangencyReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_MeanCVaRTangencyLongOnly
        '
        Me.PramDesc_sPortfolio_MeanCVaRTangencyLongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_MeanCVaR2TargetCVaR
        '
        Me.PramDesc_sPortfolio_MeanCVaR2TargetCVaR.Description = "TargetCVaR"
        '
        'PramDesc_sPortfolio_MeanCVaR2SignificanceLevel
        '
        Me.PramDesc_sPortfolio_MeanCVaR2SignificanceLevel.Description = "SignificanceLevel"
        '
        'PramDesc_sPortfolio_MeanCVaR2ReturnsSeries
        '
        Me.PramDesc_sPortfolio_MeanCVaR2ReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_MeanCVaR2LongOnly
        '
        Me.PramDesc_sPortfolio_MeanCVaR2LongOnly.Description = "Long only."
        '
        'PramDesc_sPortfolio_ReturnMean
        '
        Me.PramDesc_sPortfolio_ReturnMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_Returnweights
        '
        Me.PramDesc_sPortfolio_Returnweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_MeanMean
        '
        Me.PramDesc_sPortfolio_MeanMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_Meanweights
        '
        Me.PramDesc_sPortfolio_Meanweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_VarianceCovariance
        '
        Me.PramDesc_sPortfolio_VarianceCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_Varianceweights
        '
        Me.PramDesc_sPortfolio_Varianceweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_StandardDeviationCovariance
        '
        Me.PramDesc_sPortfolio_StandardDeviationCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_StandardDeviationweights
        '
        Me.PramDesc_sPortfolio_StandardDeviationweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_RiskCovariance
        '
        Me.PramDesc_sPortfolio_RiskCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_Riskweights
        '
        Me.PramDesc_sPortfolio_Riskweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_ValueAtRiskParametricNormalMean
        '
        Me.PramDesc_sPortfolio_ValueAtRiskParametricNormalMean.Description = "Mean vector."
        '
        'PramDesc_sPortfolio_ValueAtRiskParametricNormalCovariance
        '
        Me.PramDesc_sPortfolio_ValueAtRiskParametricNormalCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_ValueAtRiskParametricNormalweights
        '
        Me.PramDesc_sPortfolio_ValueAtRiskParametricNormalweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_ValueAtRiskParametricNormalSignificanceLevel
        '
        Me.PramDesc_sPortfolio_ValueAtRiskParametricNormalSignificanceLevel.Description = "Significance level."
        '
        'PramDesc_sPortfolio_ValueAtRiskParametricNormalNotional
        '
        Me.PramDesc_sPortfolio_ValueAtRiskParametricNormalNotional.Description = "Optional. Notional (default = 1)."
        '
        'PramDesc_sPortfolio_ValueAtRiskParametricNormalHorizon
        '
        Me.PramDesc_sPortfolio_ValueAtRiskParametricNormalHorizon.Description = "Optional. Horizon (default = 1)."
        '
        'PramDesc_sPortfolio_CVaRHistoricalReturnsSeries
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_CVaRHistoricalweights
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalweights.Description = "Weights."
        '
        'PramDesc_sPortfolio_CVaRHistoricalSignificanceLevel
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalSignificanceLevel.Description = "Significance level."
        '
        'PramDesc_sPortfolio_CVaRHistoricalNotional
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalNotional.Description = "Optional. Notional (default = 1)."
        '
        'PramDesc_sPortfolio_CVaRHistoricalIndividualAssetReturnsSeries
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalIndividualAssetReturnsSeries.Description = "Series of returns."
        '
        'PramDesc_sPortfolio_CVaRHistoricalIndividualAssetSignificanceLevel
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalIndividualAssetSignificanceLevel.Description = "Significance level."
        '
        'PramDesc_sPortfolio_CVaRHistoricalIndividualAssetNotional
        '
        Me.PramDesc_sPortfolio_CVaRHistoricalIndividualAssetNotional.Description = "Optional. Notional (default = 1)."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanCovariance
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanSampleSize
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanSampleSize.Description = "Sample size."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanMarketWeights
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanMarketWeights.Description = "Weights of the market portfolio."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanAbsoluteViews
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanAbsoluteViews.Description = "Optional. Matrix with two columns containing the ""asset index""  and its ""absolute expected return""."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanRelativeViews
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanRelativeViews.Description = "Optional. Matrix with three columns containing the ""asset 1 index"", the ""asset 2 index"" and the ""asset 1 - asset 2 return""."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanTau
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanTau.Description = "Optional. Tau (default = 1/sample size)."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanRiskAversionOfMarketPortfolio
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanRiskAversionOfMarketPortfolio.Description = "Optional. Coefficient of risk aversion in the market portfolio (default = 0.5/ market std)."
        '
        'PramDesc_sPortfolio_MeanBlackAndLittermanYearFractionOfInputtedReturns
        '
        Me.PramDesc_sPortfolio_MeanBlackAndLittermanYearFractionOfInputtedReturns.Description = "Optional. Fraction of the year that returns are expressed, e.g., monthly = 1/12 (default =1)."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanCovariance
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanCovariance.Description = "Covariance matrix."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanSampleSize
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanSampleSize.Description = "Sample size."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanMarketWeights
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanMarketWeights.Description = "Weights of the market portfolio."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanAbsoluteViews
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanAbsoluteViews.Description = "Optional. Matrix with two columns containing the ""asset index""  and its ""absolute expected return""."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanRelativeViews
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanRelativeViews.Description = "Optional. Matrix with three columns containing the ""asset 1 index"", the ""asset 2 index"" and the ""asset 1 - asset 2 return""."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanTau
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanTau.Description = "Optional. Tau (default = 1/sample size)."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanRiskAversionOfMarketPortfolio
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanRiskAversionOfMarketPortfolio.Description = "Optional. Coefficient of risk aversion in the market portfolio (default = 0.5/ market std)."
        '
        'PramDesc_sPortfolio_CovarianceBlackAndLittermanYearFractionOfInputtedReturns
        '
        Me.PramDesc_sPortfolio_CovarianceBlackAndLittermanYearFractionOfInputtedReturns.Description = "Optional. Fraction of the year that returns are expressed, e.g., monthly = 1/12 (default" &
    " =1)."
        '
        'PramDesc_sForwardStepwiseRegression_ModelTimeSeries
        '
        Me.PramDesc_sForwardStepwiseRegression_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sForwardStepwiseRegression_ModelVariablesNames
        '
        Me.PramDesc_sForwardStepwiseRegression_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sForwardStepwiseRegression_ModelPValueEntry
        '
        Me.PramDesc_sForwardStepwiseRegression_ModelPValueEntry.Description = "Maximum p-value required to enter an explanatory variable in the model."
        '
        'PramDesc_sForwardStepwiseRegression_ModelPValueLeave
        '
        Me.PramDesc_sForwardStepwiseRegression_ModelPValueLeave.Description = "Maximum p-value required to remove an explanatory variable from the model."
        '
        'PramDesc_sForwardStepwiseRegression_PredictedTimeSeries
        '
        Me.PramDesc_sForwardStepwiseRegression_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sForwardStepwiseRegression_PredictedPValueEntry
        '
        Me.PramDesc_sForwardStepwiseRegression_PredictedPValueEntry.Description = "Maximum p-value required to enter an explanatory variable in the model."
        '
        'PramDesc_sForwardStepwiseRegression_PredictedPValueLeave
        '
        Me.PramDesc_sForwardStepwiseRegression_PredictedPValueLeave.Description = "Maximum p-value required to remove an explanatory variable from the model."
        '
        'PramDesc_sForwardStepwiseRegression_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sForwardStepwiseRegression_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sBackwardStepwiseRegression_ModelTimeSeries
        '
        Me.PramDesc_sBackwardStepwiseRegression_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sBackwardStepwiseRegression_ModelVariablesNames
        '
        Me.PramDesc_sBackwardStepwiseRegression_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sBackwardStepwiseRegression_ModelPValueEntry
        '
        Me.PramDesc_sBackwardStepwiseRegression_ModelPValueEntry.Description = "Maximum p-value required to enter an explanatory variable in the model."
        '
        'PramDesc_sBackwardStepwiseRegression_ModelPValueLeave
        '
        Me.PramDesc_sBackwardStepwiseRegression_ModelPValueLeave.Description = "Maximum p-value required to remove an explanatory variable from the model."
        '
        'PramDesc_sBackwardStepwiseRegression_PredictedTimeSeries
        '
        Me.PramDesc_sBackwardStepwiseRegression_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sBackwardStepwiseRegression_PredictedPValueEntry
        '
        Me.PramDesc_sBackwardStepwiseRegression_PredictedPValueEntry.Description = "Maximum p-value required to enter an explanatory variable in the model."
        '
        'PramDesc_sBackwardStepwiseRegression_PredictedPValueLeave
        '
        Me.PramDesc_sBackwardStepwiseRegression_PredictedPValueLeave.Description = "Maximum p-value required to remove an explanatory variable from the model."
        '
        'PramDesc_sBackwardStepwiseRegression_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sBackwardStepwiseRegression_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Modelk
        '
        Me.PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Modelk.Description = "0"
        '
        'PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predictedk
        '
        Me.PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predictedk.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedRegressorsOutOfSample.Description = "0"
        '
        'PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelVariablesNames
        '
        Me.PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedTimeSeries
        '
        Me.PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regres" &
    "sors series."
        '
        'PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedRegressorsOutOfSample
        '
        Me.PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."
        '
        'PramDesc_sMachineLearning_ComputeKernelDataMatrix
        '
        Me.PramDesc_sMachineLearning_ComputeKernelDataMatrix.Description = "The matrix to compute the kernel."
        '
        'PramDesc_sMachineLearning_ComputeKernelKernelName
        '
        Me.PramDesc_sMachineLearning_ComputeKernelKernelName.Description = "The name of the chosen Kernel. See online documentation for details."
        '
        'PramDesc_sMachineLearning_ComputeKernelKernelVectorOfParameters
        '
        Me.PramDesc_sMachineLearning_ComputeKernelKernelVectorOfParameters.Description = "Optional. The vector of parameters associated with the chosen Kernel. See online do" &
    "cumentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_ModelDataMatrix
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_ModelDataMatrix.Description = "Series with the dependent categorical variable (-1 or 1) in the first column follo" &
    "wed by the regressors series."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_ModelVariablesNames
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_ModelErrorPenaltyValueOrVector
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_ModelErrorPenaltyValueOrVector.Description = "The penalty value or vector associated with each misclassification error."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelName
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelName.Description = "The name of the chosen Kernel. See online documentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelVectorOfParameters
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelVectorOfParameters.Description = "Optional. The vector of parameters associated with the chosen Kernel. See online do" &
    "cumentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrixForPrediction
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrixForPrediction.Description = "Series with the explanatory variables used for prediction."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedPredictionType_ScoreOrClassification
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedPredictionType_ScoreOrClassification.Description = "Enter ""Score"" to get the raw classification score, or ""Classification"" to return th" &
    "e predicted -1 or 1  classification."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedResponseVariableVector
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedResponseVariableVector.Description = "The original -1 or 1 classification vector."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrix
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrix.Description = "The original explanatory variables matrix."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorValues
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorValues.Description = "The estimated support vector values."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorObservationNumber
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorObservationNumber.Description = "The observation numbers associated with each estimated support vector."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedIntercept
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedIntercept.Description = "The value of the estimated intercept."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedKernelName
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedKernelName.Description = "The name of the chosen Kernel. See online documentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorMachine_PredictedOptionalKernelVectorOfParameters
        '
        Me.PramDesc_sMachineLearning_SupportVectorMachine_PredictedOptionalKernelVectorOfParameters.Description = "Optional. The vector of parameters associated with the chosen Kernel. See online do" &
    "cumentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_ModelDataMatrix
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_ModelDataMatrix.Description = "Series with the dependent variable in the first column followed by the regressors " &
    "series."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_ModelVariablesNames
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_ModelVariablesNames.Description = "Regressors names."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_ModelErrorPenaltyValueOrVector
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_ModelErrorPenaltyValueOrVector.Description = "The penalty value or vector associated with each error."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_ModelNonPenalizedErrorSize
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_ModelNonPenalizedErrorSize.Description = "The amount of error that won't be penalized."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelName
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelName.Description = "The name of the chosen Kernel. See online documentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelVectorOfParameters
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelVectorOfParameters.Description = "Optional. The vector of parameters associated with the chosen Kernel. See online do" &
    "cumentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrixForPrediction
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrixForPrediction.Description = "Series with the explanatory variables used for prediction."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrix
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrix.Description = "The original explanatory variables matrix."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorValues
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorValues.Description = "The estimated support vector values."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorObservationNumber
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorObservationNumber.Description = "The observation numbers associated with each estimated support vector."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedIntercept
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedIntercept.Description = "The value of the estimated intercept."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelName
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelName.Description = "The name of the chosen Kernel. See online documentation for details."
        '
        'PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelVectorOfParameters
        '
        Me.PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelVectorOfParameters.Description = "Optional. The vector of parameters associated with the chosen Kernel. See online do" &
    "cumentation for details."
        '
        'PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnValue
        '
        Me.PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnValue.Description = "The value of wealth or return to be evaluated."
        '
        'PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnOrWealthFullReportString
        '
        Me.PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnOrWealthFullReportString.Description = "Type ""Wealth"" to get the wealth utility, ""Return"" to get the return utility or " &
    """WealthFullReport"" to get a complete report of weath utility."
        '
        'PramDesc_sPortfolio_UtilityFunction_Exponentiala
        '
        Me.PramDesc_sPortfolio_UtilityFunction_Exponentiala.Description = "Parameter ""a"" value."
        '
        'PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnValue
        '
        Me.PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnValue.Description = "The value of wealth or return to be evaluated."
        '
        'PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnOrWealthFullReportString
        '
        Me.PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnOrWealthFullReportString.Description = "Type ""Wealth"" to get the wealth utility, ""Return"" to get the return utility or " &
    """WealthFullReport"" to get a complete report of weath utility."
        '
        'PramDesc_sPortfolio_UtilityFunction_Powera
        '
        Me.PramDesc_sPortfolio_UtilityFunction_Powera.Description = "Parameter ""a"" value."
        '
        'PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnValue
        '
        Me.PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnValue.Description = "The value of wealth or return to be evaluated."
        '
        'PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnOrWealthFullReportString
        '
        Me.PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnOrWealthFullReportString.Description = "Type ""Wealth"" to get the wealth utility, ""Return"" to get the return utility or " &
    """WealthFullReport"" to get a complete report of weath utility."
        '
        'PramDesc_sPortfolio_UtilityFunction_GeneralizedLoga
        '
        Me.PramDesc_sPortfolio_UtilityFunction_GeneralizedLoga.Description = "Parameter ""a"" value."
        '
        'PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnValue
        '
        Me.PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnValue.Description = "The value of wealth or return to be evaluated."
        '
        'PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnOrWealthFullReportString
        '
        Me.PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnOrWealthFullReportString.Description = "Type ""Wealth"" to get the wealth utility, ""Return"" to get the return utility or " &
    """WealthFullReport"" to get a complete report of weath utility."
        '
        'PramDesc_sPortfolio_UtilityFunction_Quadratica
        '
        Me.PramDesc_sPortfolio_UtilityFunction_Quadratica.Description = "Parameter ""a"" value."
        '
        'PramDesc_sPortfolio_UtilityFunction_Quadraticb
        '
        Me.PramDesc_sPortfolio_UtilityFunction_Quadraticb.Description = "Parameter ""b"" value."
        '
        'PramDesc_sPortfolio_UtilityFunction_Quadraticc
        '
        Me.PramDesc_sPortfolio_UtilityFunction_Quadraticc.Description = "Parameter ""c"" value."
        '
        'PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnValue
        '
        Me.PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnValue.Description = "The value of wealth or return to be evaluated."
        '
        'PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnOrWealthFullReportString
        '
        Me.PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnOrWealthFullReportString.Description = "Type ""Wealth"" to get the wealth utility, ""Return"" to get the return utility or " &
    """WealthFullReport"" to get a complete report of weath utility."
        '
        'PramDesc_sPortfolio_UtilityFunction_DoubleExponentiala
        '
        Me.PramDesc_sPortfolio_UtilityFunction_DoubleExponentiala.Description = "Parameter ""a"" value."
    End Sub

#End Region

End Class
