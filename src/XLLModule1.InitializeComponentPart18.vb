Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart18()

        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierCorrelation)

        '
        'FunDesc_sOptions_LookBarrier
        '
        FunDesc_sOptions_LookBarrier.Description = "Returns the price of a look-barrier option."
        FunDesc_sOptions_LookBarrier.FunctionName = "sOptions_LookBarrier"
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierTypeFlag)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierAssetPrice)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierStrikePrice)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierBarrier)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierBarrierLifeTime)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierTimeToMaturity)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierRiskFreeRate)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierCostOfCarry)
        FunDesc_sOptions_LookBarrier.ParameterDescriptors.Add(PramDesc_sOptions_LookBarrierVolatility)

        '
        'FunDesc_sOptions_DiscreteAdjustedBarrier
        '
        FunDesc_sOptions_DiscreteAdjustedBarrier.Description = "Returns the price of a discrete barrier option with monitoring adjustment."
        FunDesc_sOptions_DiscreteAdjustedBarrier.FunctionName = "sOptions_DiscreteAdjustedBarrier"
        FunDesc_sOptions_DiscreteAdjustedBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DiscreteAdjustedBarrierAssetPrice)
        FunDesc_sOptions_DiscreteAdjustedBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DiscreteAdjustedBarrierBarrier)
        FunDesc_sOptions_DiscreteAdjustedBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DiscreteAdjustedBarrierVolatility)
        FunDesc_sOptions_DiscreteAdjustedBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DiscreteAdjustedBarrierTimeInterval)

        '
        'FunDesc_sOptions_SoftBarrier
        '
        FunDesc_sOptions_SoftBarrier.Description = "Returns the price of a soft barrier options."
        FunDesc_sOptions_SoftBarrier.FunctionName = "sOptions_SoftBarrier"
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierTypeFlag)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierAssetPrice)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierStrikePrice)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrier_LowerBarrier)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierUpperBarrier)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierTimeToMaturity)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierRiskFreeRate)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierCostOfCarry)
        FunDesc_sOptions_SoftBarrier.ParameterDescriptors.Add(PramDesc_sOptions_SoftBarrierVolatility)

        '
        'FunDesc_sOptions_GapOption
        '
        FunDesc_sOptions_GapOption.Description = "Returns the price of a gap option."
        FunDesc_sOptions_GapOption.FunctionName = "sOptions_GapOption"
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionCallOrPut)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionAssetPrice)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionStrikePrice1)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionStrikePrice2)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOption_TimeToMaturity)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionRiskFreeRate)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionCostOfCarry)
        FunDesc_sOptions_GapOption.ParameterDescriptors.Add(PramDesc_sOptions_GapOptionVolatility)

        '
        'FunDesc_sOptions_CashOrNothing
        '
        FunDesc_sOptions_CashOrNothing.Description = "Returns the price of a cash-or-nothing option."
        FunDesc_sOptions_CashOrNothing.FunctionName = "sOptions_CashOrNothing"
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingCallOrPut)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingAssetPrice)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingStrikePrice)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingCash)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingTimeToMaturity)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingRiskFreeRate)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingCostOfCarry)
        FunDesc_sOptions_CashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_CashOrNothingVolatility)

        '
        'FunDesc_sOptions_TwoAssetCashOrNothing
        '
        FunDesc_sOptions_TwoAssetCashOrNothing.Description = "Returns the price of a cash-or-nothing option on two assets."
        FunDesc_sOptions_TwoAssetCashOrNothing.FunctionName = "sOptions_TwoAssetCashOrNothing"
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingTypeFlag)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice1)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice2)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice1)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice2)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingCash)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingTimeToMaturity)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingRiskFreeRate)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothing_CostOfCarry1)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingCostOfCarry2)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingVolatility1)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingVolatility2)
        FunDesc_sOptions_TwoAssetCashOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCashOrNothingCorrelation)

        '
        'FunDesc_sOptions_AssetOrNothing
        '
        FunDesc_sOptions_AssetOrNothing.Description = "Returns the price of an asset-or-nothing option."
        FunDesc_sOptions_AssetOrNothing.FunctionName = "sOptions_AssetOrNothing"
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingCallOrPut)
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingAssetPrice)
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingStrikePrice)
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingTimeToMaturity)
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingRiskFreeRate)
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingCostOfCarry)
        FunDesc_sOptions_AssetOrNothing.ParameterDescriptors.Add(PramDesc_sOptions_AssetOrNothingVolatility)

        '
        'FunDesc_sOptions_SuperShare
        '
        FunDesc_sOptions_SuperShare.Description = "Returns the price of a super-share option."
        FunDesc_sOptions_SuperShare.FunctionName = "sOptions_SuperShare"
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareAssetPrice)
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareLowerStrikePrice)
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareUpperStrikePrice)
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareTimeToMaturity)
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareRiskFreeRate)
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareCostOfCarry)
        FunDesc_sOptions_SuperShare.ParameterDescriptors.Add(PramDesc_sOptions_SuperShareVolatility)

        '
        'FunDesc_sOptions_BinaryBarrier
        '
        FunDesc_sOptions_BinaryBarrier.Description = "Returns the price of a binary barrier option."
        FunDesc_sOptions_BinaryBarrier.FunctionName = "sOptions_BinaryBarrier"
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierTypeFlag)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierAssetPrice)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierStrikePrice)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierBarrier)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierCash)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierTimeToMaturity)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierRiskFreeRate)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierCostOfCarry)
        FunDesc_sOptions_BinaryBarrier.ParameterDescriptors.Add(PramDesc_sOptions_BinaryBarrierVolatility)

        '
        'FunDesc_sOptions_GeometricAverageRateOption
        '
        FunDesc_sOptions_GeometricAverageRateOption.Description = "Returns the price of a geometric average rate option."
        FunDesc_sOptions_GeometricAverageRateOption.FunctionName = "sOptions_GeometricAverageRateOption"
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionCallOrPut)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionAssetPrice)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionAveragePrice)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionStrikePrice)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOption_OriginalTimeToMaturity)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionRemainingTimeToMaturity)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionRiskFreeRate)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionCostOfCarry)
        FunDesc_sOptions_GeometricAverageRateOption.ParameterDescriptors.Add(PramDesc_sOptions_GeometricAverageRateOptionVolatility)

        '
        'FunDesc_sOptions_TurnbullWakemanAsian
        '
        FunDesc_sOptions_TurnbullWakemanAsian.Description = "Returns the price of an arithmetic average rate option using the Turnbull-Wakeman formula."
        FunDesc_sOptions_TurnbullWakemanAsian.FunctionName = "sOptions_TurnbullWakemanAsian"
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianCallOrPut)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianAssetPrice)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianAveragePrice)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianStrikePrice)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsian_OriginalTimeToMaturity)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianRemainingTimeToMaturity)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianTimeToStartAveragePeriod)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianRiskFreeRate)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianCostOfCarry)
        FunDesc_sOptions_TurnbullWakemanAsian.ParameterDescriptors.Add(PramDesc_sOptions_TurnbullWakemanAsianVolatility)

        '
        'FunDesc_sOptions_LevyAsian
        '
        FunDesc_sOptions_LevyAsian.Description = "Returns the price of an arithmetic average rate option."
        FunDesc_sOptions_LevyAsian.FunctionName = "sOptions_LevyAsian"
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianCallOrPut)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianAssetPrice)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianAveragePrice)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianStrikePrice)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsian_OriginalTimeToMaturity)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianRemainingTimeToMaturity)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianRiskFreeRate)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianCostOfCarry)
        FunDesc_sOptions_LevyAsian.ParameterDescriptors.Add(PramDesc_sOptions_LevyAsianVolatility)

        '
        'FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency
        '
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.Description = "Returns the price of a foreign equity option struck in domestic currency."
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.FunctionName = "sOptions_ForeignEquityOptionInDomesticCurrency"
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCallOrPut)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyExchangeRate)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyAssetPrice)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyStrikePrice)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyTimeToMaturity)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrency_DomesticRiskFreeRate)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyDividendYield)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityStock)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityCurrency)
        FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency.ParameterDescriptors.Add(PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCorrelation)

        '
        'FunDesc_sOptions_Quanto
        '
        FunDesc_sOptions_Quanto.Description = "Returns the price of a fixed exchange rate foreign equity option."
        FunDesc_sOptions_Quanto.FunctionName = "sOptions_Quanto"
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoCallOrPut)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoFixedExchangeRate)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoAssetPrice)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoStrikePrice)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoTimeToMaturity)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoDomesticRiskFreeRate)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_Quanto_ForeignRiskFreeRate)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoDividendYield)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoVolatilityStock)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoVolatilityCurrency)
        FunDesc_sOptions_Quanto.ParameterDescriptors.Add(PramDesc_sOptions_QuantoCorrelation)

        '
        'FunDesc_sOptions_EquityLinkedFXO
        '
        FunDesc_sOptions_EquityLinkedFXO.Description = "Returns the price of an equity linked foreign exchange option."
        FunDesc_sOptions_EquityLinkedFXO.FunctionName = "sOptions_EquityLinkedFXO"
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOCallOrPut)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOExchangeRate)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOAssetPrice)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOStrikePrice)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOTimeToMaturity)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXO_DomesticRiskFreeRate)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOForeignRiskFreeRate)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXODividendYield)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOVolatilityStock)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOVolatilityCurrency)
        FunDesc_sOptions_EquityLinkedFXO.ParameterDescriptors.Add(PramDesc_sOptions_EquityLinkedFXOCorrelation)

        '
        'FunDesc_sOptions_TakeoverFXoption
        '
        FunDesc_sOptions_TakeoverFXoption.Description = "Returns the price of a takeover foreign exchange option."
        FunDesc_sOptions_TakeoverFXoption.FunctionName = "sOptions_TakeoverFXoption"
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionValueForeignFirm)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionNumberOfCurrencyUnits)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionExchangeRate)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionStrikePrice)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionTimeToExpiration)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionDomesticRiskFreeRate)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionForeignRiskFreeRate)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionVolatilityStock)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionVolatilityCurrency)
        FunDesc_sOptions_TakeoverFXoption.ParameterDescriptors.Add(PramDesc_sOptions_TakeoverFXoptionCorrelation)

        '
        'FunDesc_sOptions_Swaption
        '
        FunDesc_sOptions_Swaption.Description = "Returns the price of a European swaption using Black (1976) formula."
        FunDesc_sOptions_Swaption.FunctionName = "sOptions_Swaption"
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionPayerOrReceiver)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionTenorOfSwapInYears)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionCompoundingsPerYear)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionUnderlyingSwapRate)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionStrikePrice)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionTimeToMaturity)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionRiskFreeRate)
        FunDesc_sOptions_Swaption.ParameterDescriptors.Add(PramDesc_sOptions_SwaptionSwapRateVolatility)

        '
        'FunDesc_sOptions_VasicekBondOption
        '
        FunDesc_sOptions_VasicekBondOption.Description = "Returns the price of an option on a zero coupon bond."
        FunDesc_sOptions_VasicekBondOption.FunctionName = "sOptions_VasicekBondOption"
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionCallOrPut)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionFaceValue)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionStrikePrice)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionTimeToBondMaturity)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionTimeToOptionExpiration)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOption_InterestRate)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionMeanReversionLevel)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionSpeedOfMeanReversion)
        FunDesc_sOptions_VasicekBondOption.ParameterDescriptors.Add(PramDesc_sOptions_VasicekBondOptionVolatility)

        '
        'FunDesc_sGetYahooCurrentQuote
        '
        FunDesc_sGetYahooCurrentQuote.Description = "Returns the current quote of the stocks from Yahoo Finance database."
        FunDesc_sGetYahooCurrentQuote.FunctionName = "sGetYahooCurrentQuote"
        FunDesc_sGetYahooCurrentQuote.ParameterDescriptors.Add(PramDesc_sGetYahooCurrentQuotesymbols)
        FunDesc_sGetYahooCurrentQuote.ParameterDescriptors.Add(PramDesc_sGetYahooCurrentQuotefield)

        '
        'FunDesc_sGetYahooHistoricalQuotes
        '
        FunDesc_sGetYahooHistoricalQuotes.Description = "Returns the historical quotes of the stocks from Yahoo Finance database."
        FunDesc_sGetYahooHistoricalQuotes.FunctionName = "sGetYahooHistoricalQuotes"
        FunDesc_sGetYahooHistoricalQuotes.ParameterDescriptors.Add(PramDesc_sGetYahooHistoricalQuotessymbols)
        FunDesc_sGetYahooHistoricalQuotes.ParameterDescriptors.Add(PramDesc_sGetYahooHistoricalQuotesStartDate)
        FunDesc_sGetYahooHistoricalQuotes.ParameterDescriptors.Add(PramDesc_sGetYahooHistoricalQuotesEndDate)
        FunDesc_sGetYahooHistoricalQuotes.ParameterDescriptors.Add(PramDesc_sGetYahooHistoricalQuotesDayOrWeekOrMonth)
        FunDesc_sGetYahooHistoricalQuotes.ParameterDescriptors.Add(PramDesc_sGetYahooHistoricalQuotesFields)

        '
        'FunDesc_sCalendarNames
        '
        FunDesc_sCalendarNames.Description = "Returns the list of all holidays calendars."
        FunDesc_sCalendarNames.FunctionName = "sCalendarNames"

        '
        'FunDesc_sCalendarWeekdayHolidays
        '
        FunDesc_sCalendarWeekdayHolidays.Description = "Returns the weekday holidays of selected calendar."
        FunDesc_sCalendarWeekdayHolidays.FunctionName = "sCalendarWeekdayHolidays"
        FunDesc_sCalendarWeekdayHolidays.ParameterDescriptors.Add(PramDesc_sCalendarWeekdayHolidaysCalendarName)
        FunDesc_sCalendarWeekdayHolidays.ParameterDescriptors.Add(PramDesc_sCalendarWeekdayHolidaysFromDate)
        FunDesc_sCalendarWeekdayHolidays.ParameterDescriptors.Add(PramDesc_sCalendarWeekdayHolidaysToDate)

        '
        'FunDesc_sExcelOptions_IsDate1904
        '
        FunDesc_sExcelOptions_IsDate1904.Description = "Tells if Excel is set to 1904 date pattern."
        FunDesc_sExcelOptions_IsDate1904.FunctionName = "sExcelOptions_IsDate1904"

        '
        'FunDesc_sExcelOptions_FormulaSeparator
        '
        FunDesc_sExcelOptions_FormulaSeparator.Description = "Returns the formula separator string currently used by Excel."
        FunDesc_sExcelOptions_FormulaSeparator.FunctionName = "sExcelOptions_FormulaSeparator"

        '
        'FunDesc_sExcelOptions_RowArraySeparator
        '
        FunDesc_sExcelOptions_RowArraySeparator.Description = "Returns the separator string used to separate the rows of an array."
        FunDesc_sExcelOptions_RowArraySeparator.FunctionName = "sExcelOptions_RowArraySeparator"

        '
        'FunDesc_sExcelOptions_ColumnArraySeparator
        '
        FunDesc_sExcelOptions_ColumnArraySeparator.Description = "Returns the separator string used to separate the columns of an array."
        FunDesc_sExcelOptions_ColumnArraySeparator.FunctionName = "sExcelOptions_ColumnArraySeparator"

        '
        'FunDesc_sBusinessDaysBetween
        '
        FunDesc_sBusinessDaysBetween.Description = "Returns the number of business days between two dates using the calendar selected in " & "the Financial Toolbox."
        FunDesc_sBusinessDaysBetween.FunctionName = "sBusinessDaysBetween"
        FunDesc_sBusinessDaysBetween.ParameterDescriptors.Add(PramDesc_sBusinessDaysBetweenStartDate)
        FunDesc_sBusinessDaysBetween.ParameterDescriptors.Add(PramDesc_sBusinessDaysBetweenEndDate)

        '
        'FunDesc_sIsBusinessDay
        '
        FunDesc_sIsBusinessDay.Description = "Tells if the date is a business day."
        FunDesc_sIsBusinessDay.FunctionName = "sIsBusinessDay"
        FunDesc_sIsBusinessDay.ParameterDescriptors.Add(PramDesc_sIsBusinessDayDayAsInteger)

        '
        'FunDesc_sSequenceOfBusinessDaysSince
        '
        FunDesc_sSequenceOfBusinessDaysSince.Description = "Returns a sequence of business days since the inputted date."
        FunDesc_sSequenceOfBusinessDaysSince.FunctionName = "sSequenceOfBusinessDaysSince"
        FunDesc_sSequenceOfBusinessDaysSince.ParameterDescriptors.Add(PramDesc_sSequenceOfBusinessDaysSinceStartDate)
        FunDesc_sSequenceOfBusinessDaysSince.ParameterDescriptors.Add(PramDesc_sSequenceOfBusinessDaysSinceNumberOfWorkDays)
        FunDesc_sSequenceOfBusinessDaysSince.ParameterDescriptors.Add(PramDesc_sSequenceOfBusinessDaysSinceByCol)

        '
        'FunDesc_sSequenceOfBusinessDaysBetween
        '
        FunDesc_sSequenceOfBusinessDaysBetween.Description = "Returns a sequence of business days between two inputted dates."
        FunDesc_sSequenceOfBusinessDaysBetween.FunctionName = "sSequenceOfBusinessDaysBetween"
        FunDesc_sSequenceOfBusinessDaysBetween.ParameterDescriptors.Add(PramDesc_sSequenceOfBusinessDaysBetweenStartDate)
        FunDesc_sSequenceOfBusinessDaysBetween.ParameterDescriptors.Add(PramDesc_sSequenceOfBusinessDaysBetweenEndDate)
        FunDesc_sSequenceOfBusinessDaysBetween.ParameterDescriptors.Add(PramDesc_sSequenceOfBusinessDaysBetweenByCol)

        '
        'FunDesc_sSequenceOfFirstBusinessDayInMonth
        '
        FunDesc_sSequenceOfFirstBusinessDayInMonth.Description = "Returns a sequence of first business day in month."
        FunDesc_sSequenceOfFirstBusinessDayInMonth.FunctionName = "sSequenceOfFirstBusinessDayInMonth"
        FunDesc_sSequenceOfFirstBusinessDayInMonth.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInMonthReferenceDate)
        FunDesc_sSequenceOfFirstBusinessDayInMonth.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInMonthNumberOfMonths)
        FunDesc_sSequenceOfFirstBusinessDayInMonth.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInMonthByCol)

        '
        'FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN
        '
        FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN.Description = "Returns a monthly sequence using the first business day that occurs on or after the inputted day of the month."
        FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN.FunctionName = "sSequenceOfFirstBusinessDayOnOrAfterDayN"
        FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNReferenceDate)
        FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNNumberOfMonths)
        FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNDayNOfTheMonth)
        FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrAfterDayNByCol)

        '
        'FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN
        '
        FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN.Description = "Returns a monthly sequence using the first business day that occurs on or before the inputted day of the month."
        FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN.FunctionName = "sSequenceOfFirstBusinessDayOnOrBeforeDayN"
        FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNReferenceDate)
        FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNNumberOfMonths)
        FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNDayNOfTheMonth)
        FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayNByCol)

        '
        'FunDesc_sSequenceOfFirstBusinessDayInQuarter
        '
        FunDesc_sSequenceOfFirstBusinessDayInQuarter.Description = "Returns a sequence of first business day in quarter."
        FunDesc_sSequenceOfFirstBusinessDayInQuarter.FunctionName = "sSequenceOfFirstBusinessDayInQuarter"
        FunDesc_sSequenceOfFirstBusinessDayInQuarter.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInQuarterReferenceDate)
        FunDesc_sSequenceOfFirstBusinessDayInQuarter.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInQuarterNumberOfQuarters)
        FunDesc_sSequenceOfFirstBusinessDayInQuarter.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInQuarterByCol)

        '
        'FunDesc_sSequenceOfFirstBusinessDayInYear
        '
        FunDesc_sSequenceOfFirstBusinessDayInYear.Description = "Returns a sequence of first business day in year."
        FunDesc_sSequenceOfFirstBusinessDayInYear.FunctionName = "sSequenceOfFirstBusinessDayInYear"
        FunDesc_sSequenceOfFirstBusinessDayInYear.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInYearReferenceDate)
        FunDesc_sSequenceOfFirstBusinessDayInYear.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInYearNumberOfYears)
        FunDesc_sSequenceOfFirstBusinessDayInYear.ParameterDescriptors.Add(PramDesc_sSequenceOfFirstBusinessDayInYearByCol)

        '
        'FunDesc_sSequenceOfLastBusinessDayInMonth
        '
        FunDesc_sSequenceOfLastBusinessDayInMonth.Description = "Returns a sequence of last business day in month."
        FunDesc_sSequenceOfLastBusinessDayInMonth.FunctionName = "sSequenceOfLastBusinessDayInMonth"
        FunDesc_sSequenceOfLastBusinessDayInMonth.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInMonthReferenceDate)
        FunDesc_sSequenceOfLastBusinessDayInMonth.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInMonthNumberOfMonths)
        FunDesc_sSequenceOfLastBusinessDayInMonth.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInMonthByCol)

        '
        'FunDesc_sSequenceOfLastBusinessDayInQuarter
        '
        FunDesc_sSequenceOfLastBusinessDayInQuarter.Description = "Returns a sequence of last business day in quarter."
        FunDesc_sSequenceOfLastBusinessDayInQuarter.FunctionName = "sSequenceOfLastBusinessDayInQuarter"
        FunDesc_sSequenceOfLastBusinessDayInQuarter.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInQuarterReferenceDate)
        FunDesc_sSequenceOfLastBusinessDayInQuarter.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInQuarterNumberOfQuarters)
        FunDesc_sSequenceOfLastBusinessDayInQuarter.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInQuarterByCol)

        '
        'FunDesc_sSequenceOfLastBusinessDayInYear
        '
        FunDesc_sSequenceOfLastBusinessDayInYear.Description = "Returns a sequence of last business day in year."
        FunDesc_sSequenceOfLastBusinessDayInYear.FunctionName = "sSequenceOfLastBusinessDayInYear"
        FunDesc_sSequenceOfLastBusinessDayInYear.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInYearReferenceDate)
        FunDesc_sSequenceOfLastBusinessDayInYear.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInYearNumberOfYears)
        FunDesc_sSequenceOfLastBusinessDayInYear.ParameterDescriptors.Add(PramDesc_sSequenceOfLastBusinessDayInYearByCol)

        '
        'FunDesc_sBusinessDaysAfter
        '
        FunDesc_sBusinessDaysAfter.Description = "Returns the business day that occurs after a number of business days from a " & "reference date."
        FunDesc_sBusinessDaysAfter.FunctionName = "sBusinessDaysAfter"
        FunDesc_sBusinessDaysAfter.ParameterDescriptors.Add(PramDesc_sBusinessDaysAfterStartDate)
        FunDesc_sBusinessDaysAfter.ParameterDescriptors.Add(PramDesc_sBusinessDaysAfterNumberOfBusinessDays)

        '
        'FunDesc_sPortfolio_Markowitz
        '
        FunDesc_sPortfolio_Markowitz.Description = "Returns the weights of an efficient portfolio with the specified target return " & "using the Markowitz framework."
        FunDesc_sPortfolio_Markowitz.FunctionName = "sPortfolio_Markowitz"
        FunDesc_sPortfolio_Markowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzTargetReturn)
        FunDesc_sPortfolio_Markowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzMean)
        FunDesc_sPortfolio_Markowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzCovariance)
        FunDesc_sPortfolio_Markowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzLongOnly)

        '
        'FunDesc_sPortfolio_Markowitz2
        '
        FunDesc_sPortfolio_Markowitz2.Description = "Returns the weights of an efficient portfolio with the specified target risk using " & "the Markowitz framework."
        FunDesc_sPortfolio_Markowitz2.FunctionName = "sPortfolio_Markowitz2"
        FunDesc_sPortfolio_Markowitz2.ParameterDescriptors.Add(PramDesc_sPortfolio_Markowitz2TargetStandardDeviation)
        FunDesc_sPortfolio_Markowitz2.ParameterDescriptors.Add(PramDesc_sPortfolio_Markowitz2Mean)
        FunDesc_sPortfolio_Markowitz2.ParameterDescriptors.Add(PramDesc_sPortfolio_Markowitz2Covariance)
        FunDesc_sPortfolio_Markowitz2.ParameterDescriptors.Add(PramDesc_sPortfolio_Markowitz2LongOnly)

        '
        'FunDesc_sPortfolio_MarkowitzMinimumVariance
        '
        FunDesc_sPortfolio_MarkowitzMinimumVariance.Description = "Returns the Markowitz miminum variance portfolio weights."
        FunDesc_sPortfolio_MarkowitzMinimumVariance.FunctionName = "sPortfolio_MarkowitzMinimumVariance"
        FunDesc_sPortfolio_MarkowitzMinimumVariance.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzMinimumVarianceCovariance)
        FunDesc_sPortfolio_MarkowitzMinimumVariance.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzMinimumVarianceLongOnly)

        '
        'FunDesc_sPortfolio_MarkowitzTangency
        '
        FunDesc_sPortfolio_MarkowitzTangency.Description = "Returns the Markowitz tangency portfolio weights."
        FunDesc_sPortfolio_MarkowitzTangency.FunctionName = "sPortfolio_MarkowitzTangency"
        FunDesc_sPortfolio_MarkowitzTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzTangencyRiskFreeRate)
        FunDesc_sPortfolio_MarkowitzTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzTangencyMean)
        FunDesc_sPortfolio_MarkowitzTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzTangencyCovariance)
        FunDesc_sPortfolio_MarkowitzTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MarkowitzTangencyLongOnly)

        '
        'FunDesc_sPortfolio_EfficientFrontierMarkowitz
        '
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.Description = "Returns the portfolio weights of the efficient frontier using the Markowitz " & "framework."
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.FunctionName = "sPortfolio_EfficientFrontierMarkowitz"
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMarkowitzMean)
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMarkowitzCovariance)
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMarkowitzLongOnly)
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMarkowitzNumberOfFrontierPoints)
        FunDesc_sPortfolio_EfficientFrontierMarkowitz.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMarkowitzLastPointMean)

        '
        'FunDesc_sPortfolio_MeanVariance
        '
        FunDesc_sPortfolio_MeanVariance.Description = "Returns the weights of an efficient portfolio with the specified target return " & "using the Markowitz framework."
        FunDesc_sPortfolio_MeanVariance.FunctionName = "sPortfolio_MeanVariance"
        FunDesc_sPortfolio_MeanVariance.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanVarianceTargetReturn)
        FunDesc_sPortfolio_MeanVariance.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanVarianceMean)
        FunDesc_sPortfolio_MeanVariance.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanVarianceCovariance)
        FunDesc_sPortfolio_MeanVariance.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanVarianceLongOnly)

        '
        'FunDesc_sPortfolio_EfficientFrontierMeanCVaR
        '
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.Description = "Returns the portfolio weights of the efficient frontier using the Mean-CVaR " & "framework."
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.FunctionName = "sPortfolio_EfficientFrontierMeanCVaR"
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMeanCVaRSignificanceLevel)
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMeanCVaRReturnsSeries)
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMeanCVaRLongOnly)
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMeanCVaRNumberOfFrontierPoints)
        FunDesc_sPortfolio_EfficientFrontierMeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_EfficientFrontierMeanCVaRLastPointMean)

        '
        'FunDesc_sPortfolio_MeanCVaR
        '
        FunDesc_sPortfolio_MeanCVaR.Description = "Returns the weights of an efficient portfolio with the specified target return using " & "the Mean-CVaR framework."
        FunDesc_sPortfolio_MeanCVaR.FunctionName = "sPortfolio_MeanCVaR"
        FunDesc_sPortfolio_MeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRTargetReturn)
        FunDesc_sPortfolio_MeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRSignificanceLevel)
        FunDesc_sPortfolio_MeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRReturnsSeries)
        FunDesc_sPortfolio_MeanCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRLongOnly)

        '
        'FunDesc_sPortfolio_MeanCVaRMinimumCVaR
        '
        FunDesc_sPortfolio_MeanCVaRMinimumCVaR.Description = "Returns the weights of the miminum CVaR portfolio using the Mean-CVaR " & "framework."
        FunDesc_sPortfolio_MeanCVaRMinimumCVaR.FunctionName = "sPortfolio_MeanCVaRMinimumCVaR"
        FunDesc_sPortfolio_MeanCVaRMinimumCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRMinimumCVaRSignificanceLevel)
        FunDesc_sPortfolio_MeanCVaRMinimumCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRMinimumCVaRReturnsSeries)
        FunDesc_sPortfolio_MeanCVaRMinimumCVaR.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRMinimumCVaRLongOnly)

        '
        'FunDesc_sPortfolio_MeanCVaRTangency
        '
        FunDesc_sPortfolio_MeanCVaRTangency.Description = "Returns the weights of the tangency portfolio using the Mean-CVaR framework."
        FunDesc_sPortfolio_MeanCVaRTangency.FunctionName = "sPortfolio_MeanCVaRTangency"
        FunDesc_sPortfolio_MeanCVaRTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRTangencyRiskFreeRate)
        FunDesc_sPortfolio_MeanCVaRTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRTangencySignificanceLevel)
        FunDesc_sPortfolio_MeanCVaRTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRTangencyReturnsSeries)
        FunDesc_sPortfolio_MeanCVaRTangency.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaRTangencyLongOnly)

        '
        'FunDesc_sPortfolio_MeanCVaR2
        '
        FunDesc_sPortfolio_MeanCVaR2.Description = "Returns the weights of an efficient portfolio with the specified target CVaR using the " & "Mean-CVaR framework."
        FunDesc_sPortfolio_MeanCVaR2.FunctionName = "sPortfolio_MeanCVaR2"
        FunDesc_sPortfolio_MeanCVaR2.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaR2TargetCVaR)
        FunDesc_sPortfolio_MeanCVaR2.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaR2SignificanceLevel)
        FunDesc_sPortfolio_MeanCVaR2.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaR2ReturnsSeries)
        FunDesc_sPortfolio_MeanCVaR2.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanCVaR2LongOnly)

        '
        'FunDesc_sPortfolio_Return
        '
        FunDesc_sPortfolio_Return.Description = "Returns the expected return of a portfolio."
        FunDesc_sPortfolio_Return.FunctionName = "sPortfolio_Return"
        FunDesc_sPortfolio_Return.ParameterDescriptors.Add(PramDesc_sPortfolio_ReturnMean)
        FunDesc_sPortfolio_Return.ParameterDescriptors.Add(PramDesc_sPortfolio_Returnweights)

        '
        'FunDesc_sPortfolio_Mean
        '
        FunDesc_sPortfolio_Mean.Description = "Returns the expected return of a portfolio."
        FunDesc_sPortfolio_Mean.FunctionName = "sPortfolio_Mean"
        FunDesc_sPortfolio_Mean.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanMean)
        FunDesc_sPortfolio_Mean.ParameterDescriptors.Add(PramDesc_sPortfolio_Meanweights)

        '
        'FunDesc_sPortfolio_Variance
        '
        FunDesc_sPortfolio_Variance.Description = "Returns the expected variance of a portfolio."
        FunDesc_sPortfolio_Variance.FunctionName = "sPortfolio_Variance"
        FunDesc_sPortfolio_Variance.ParameterDescriptors.Add(PramDesc_sPortfolio_VarianceCovariance)
        FunDesc_sPortfolio_Variance.ParameterDescriptors.Add(PramDesc_sPortfolio_Varianceweights)

        '
        'FunDesc_sPortfolio_StandardDeviation
        '
        FunDesc_sPortfolio_StandardDeviation.Description = "Returns the expected standard deviation of a portfolio."
        FunDesc_sPortfolio_StandardDeviation.FunctionName = "sPortfolio_StandardDeviation"
        FunDesc_sPortfolio_StandardDeviation.ParameterDescriptors.Add(PramDesc_sPortfolio_StandardDeviationCovariance)
        FunDesc_sPortfolio_StandardDeviation.ParameterDescriptors.Add(PramDesc_sPortfolio_StandardDeviationweights)

        '
        'FunDesc_sPortfolio_Risk
        '
        FunDesc_sPortfolio_Risk.Description = "Returns the expected standard deviation of a portfolio."
        FunDesc_sPortfolio_Risk.FunctionName = "sPortfolio_Risk"
        FunDesc_sPortfolio_Risk.ParameterDescriptors.Add(PramDesc_sPortfolio_RiskCovariance)
        FunDesc_sPortfolio_Risk.ParameterDescriptors.Add(PramDesc_sPortfolio_Riskweights)

        '
        'FunDesc_sPortfolio_ValueAtRiskParametricNormal
        '
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.Description = "Returns the Value at Risk of a portfolio assuming a normal distribution."
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.FunctionName = "sPortfolio_ValueAtRiskParametricNormal"
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.ParameterDescriptors.Add(PramDesc_sPortfolio_ValueAtRiskParametricNormalMean)
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.ParameterDescriptors.Add(PramDesc_sPortfolio_ValueAtRiskParametricNormalCovariance)
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.ParameterDescriptors.Add(PramDesc_sPortfolio_ValueAtRiskParametricNormalweights)
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.ParameterDescriptors.Add(PramDesc_sPortfolio_ValueAtRiskParametricNormalSignificanceLevel)
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.ParameterDescriptors.Add(PramDesc_sPortfolio_ValueAtRiskParametricNormalNotional)
        FunDesc_sPortfolio_ValueAtRiskParametricNormal.ParameterDescriptors.Add(PramDesc_sPortfolio_ValueAtRiskParametricNormalHorizon)

        '
        'FunDesc_sPortfolio_CVaRHistorical
        '
        FunDesc_sPortfolio_CVaRHistorical.Description = "Returns the historical Conditional Value at Risk of a portfolio."
        FunDesc_sPortfolio_CVaRHistorical.FunctionName = "sPortfolio_CVaRHistorical"
        FunDesc_sPortfolio_CVaRHistorical.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalReturnsSeries)
        FunDesc_sPortfolio_CVaRHistorical.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalweights)
        FunDesc_sPortfolio_CVaRHistorical.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalSignificanceLevel)
        FunDesc_sPortfolio_CVaRHistorical.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalNotional)

        '
        'FunDesc_sPortfolio_CVaRHistoricalIndividualAsset
        '
        FunDesc_sPortfolio_CVaRHistoricalIndividualAsset.Description = "Returns the historical Conditional Value at Risk of an asset."
        FunDesc_sPortfolio_CVaRHistoricalIndividualAsset.FunctionName = "sPortfolio_CVaRHistoricalIndividualAsset"
        FunDesc_sPortfolio_CVaRHistoricalIndividualAsset.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalIndividualAssetReturnsSeries)
        FunDesc_sPortfolio_CVaRHistoricalIndividualAsset.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalIndividualAssetSignificanceLevel)
        FunDesc_sPortfolio_CVaRHistoricalIndividualAsset.ParameterDescriptors.Add(PramDesc_sPortfolio_CVaRHistoricalIndividualAssetNotional)

        '
        'FunDesc_sPortfolio_MeanBlackAndLitterman
        '
        FunDesc_sPortfolio_MeanBlackAndLitterman.Description = "Returns the mean vector to be used with the Black and Litterman model."
        FunDesc_sPortfolio_MeanBlackAndLitterman.FunctionName = "sPortfolio_MeanBlackAndLitterman"
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanCovariance)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanSampleSize)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanMarketWeights)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanAbsoluteViews)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanRelativeViews)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanTau)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanRiskAversionOfMarketPortfolio)
        FunDesc_sPortfolio_MeanBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_MeanBlackAndLittermanYearFractionOfInputtedReturns)

        '
        'FunDesc_sPortfolio_CovarianceBlackAndLitterman
        '
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.Description = "Returns the covariance matrix to be used with the Black and Litterman model."
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.FunctionName = "sPortfolio_CovarianceBlackAndLitterman"
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanCovariance)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanSampleSize)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanMarketWeights)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanAbsoluteViews)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanRelativeViews)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanTau)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanRiskAversionOfMarketPortfolio)
        FunDesc_sPortfolio_CovarianceBlackAndLitterman.ParameterDescriptors.Add(PramDesc_sPortfolio_CovarianceBlackAndLittermanYearFractionOfInputtedReturns)

        '
        'FunDesc_sForwardStepwiseRegression_Model
        '
        FunDesc_sForwardStepwiseRegression_Model.Description = "Returns a table with the best set of explanatory variables using the forward " & "stepwise regression model. The model starts with no variables."
        FunDesc_sForwardStepwiseRegression_Model.FunctionName = "sForwardStepwiseRegression_Model"
        FunDesc_sForwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_ModelTimeSeries)
        FunDesc_sForwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_ModelVariablesNames)
        FunDesc_sForwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_ModelPValueEntry)
        FunDesc_sForwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_ModelPValueLeave)

        '
        'FunDesc_sForwardStepwiseRegression_Predicted
        '
        FunDesc_sForwardStepwiseRegression_Predicted.Description = "Returns the predicted values using best set of explanatory variables selected " & "with the forward stepwise regression model. The model starts with no variables."
        FunDesc_sForwardStepwiseRegression_Predicted.FunctionName = "sForwardStepwiseRegression_Predicted"
        FunDesc_sForwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_PredictedTimeSeries)
        FunDesc_sForwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_PredictedPValueEntry)
        FunDesc_sForwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_PredictedPValueLeave)
        FunDesc_sForwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sForwardStepwiseRegression_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sBackwardStepwiseRegression_Model
        '
        FunDesc_sBackwardStepwiseRegression_Model.Description = "Returns a table with the best set of explanatory variables using the backward " & "stepwise regression model. The model starts with all variables."
        FunDesc_sBackwardStepwiseRegression_Model.FunctionName = "sBackwardStepwiseRegression_Model"
        FunDesc_sBackwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_ModelTimeSeries)
        FunDesc_sBackwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_ModelVariablesNames)
        FunDesc_sBackwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_ModelPValueEntry)
        FunDesc_sBackwardStepwiseRegression_Model.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_ModelPValueLeave)

        '
        'FunDesc_sBackwardStepwiseRegression_Predicted
        '
        FunDesc_sBackwardStepwiseRegression_Predicted.Description = "Returns the predicted values using best set of explanatory variables selected " & "with the backward stepwise regression model. The model starts with all variables."
        FunDesc_sBackwardStepwiseRegression_Predicted.FunctionName = "sBackwardStepwiseRegression_Predicted"
        FunDesc_sBackwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_PredictedTimeSeries)
        FunDesc_sBackwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_PredictedPValueEntry)
        FunDesc_sBackwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_PredictedPValueLeave)
        FunDesc_sBackwardStepwiseRegression_Predicted.ParameterDescriptors.Add(PramDesc_sBackwardStepwiseRegression_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model
        '
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model.Description = "Returns a table with the parameters of the GLR model where the residuals " & "follow a binomial distribution and the regressors connect to the dependent " & "variable via the logit function."
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model.FunctionName = "sGeneralizedLinearRegression_BinomialLogit_Model"
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelTimeSeries)
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelVariablesNames)

        '
        'FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted.FunctionName = "sGeneralizedLinearRegression_BinomialLogit_Predicted"
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model
        '
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model.Description = "Returns a table with the parameters of the GLR model where the residuals " & "follow a binomial distribution and the regressors connect to the dependent " & "variable via the probit function."
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model.FunctionName = "sGeneralizedLinearRegression_BinomialProbit_Model"
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelTimeSeries)
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelVariablesNames)

        '
        'FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted.FunctionName = "sGeneralizedLinearRegression_BinomialProbit_Predicted"
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model
        '
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model.Description = "Returns a table with the parameters of the GLR model where the residuals " & "follow a binomial distribution and the regressors connect to the dependent " & "variable via the complementary-log-log function."
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model.FunctionName = "sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model"
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelTimeSeries)
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelVariablesNames)

        '
        'FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted.FunctionName = "sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted"
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_PoissonLog_Model
        '
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Model.Description = "Returns a table with the parameters of the GLR model where the residuals " & "follow a poisson distribution and the regressors connect to the dependent " & "variable via the log function."
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Model.FunctionName = "sGeneralizedLinearRegression_PoissonLog_Model"
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelTimeSeries)
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelVariablesNames)

        '
        'FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted.FunctionName = "sGeneralizedLinearRegression_PoissonLog_Predicted"
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model
        '
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model.Description = "Returns a table with the parameters of the GLR model where the residuals " & "follow a negative binomial distribution and the regressors connect to the " & "dependent variable via the log function."
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model.FunctionName = "sGeneralizedLinearRegression_NegativeBinomialLog_Model"
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelTimeSeries)

    End Sub

End Class
