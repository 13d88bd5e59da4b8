Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart17()
        FunDesc_sInterestRatesConvert_SpotToDiscountFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_SpotToDiscountFactorTenorVector)
        FunDesc_sInterestRatesConvert_SpotToDiscountFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_SpotToDiscountFactorContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_DiscountFactorToSpot
        FunDesc_sInterestRatesConvert_DiscountFactorToSpot.Description = "Converts a discount factors vector to a spot yield vector."
        FunDesc_sInterestRatesConvert_DiscountFactorToSpot.FunctionName = "sInterestRatesConvert_DiscountFactorToSpot"
        FunDesc_sInterestRatesConvert_DiscountFactorToSpot.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToSpotDiscountFactorsVector)
        FunDesc_sInterestRatesConvert_DiscountFactorToSpot.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToSpotTenorVector)
        FunDesc_sInterestRatesConvert_DiscountFactorToSpot.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToSpotContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_DiscountFactorToForward
        FunDesc_sInterestRatesConvert_DiscountFactorToForward.Description = "Converts a discount factors vector to a forward yield vector."
        FunDesc_sInterestRatesConvert_DiscountFactorToForward.FunctionName = "sInterestRatesConvert_DiscountFactorToForward"
        FunDesc_sInterestRatesConvert_DiscountFactorToForward.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToForwardDiscountFactorsVector)
        FunDesc_sInterestRatesConvert_DiscountFactorToForward.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToForwardTenorVector)
        FunDesc_sInterestRatesConvert_DiscountFactorToForward.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToForwardContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactor
        FunDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactor.Description = "Converts a discount factors vector to an accumulation " & _
            "factors vector."
        FunDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactor.FunctionName = "sInterestRatesConvert_DiscountFactorToAccumulationFactor"
        FunDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactorDiscountFactorsVector)
        ' FunDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactor
        FunDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactor.Description = "Converts an accumulation factor vector to a discount fa" & _
            "ctors vector."
        FunDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactor.FunctionName = "sInterestRatesConvert_AccumulationFactorToDiscountFactor"
        FunDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactorAccumulationFactorsVector)
        ' FunDesc_sInterestRatesConvert_SpotToAccumulationFactor
        FunDesc_sInterestRatesConvert_SpotToAccumulationFactor.Description = "Converts a spot yield vector to an accumulation factors " & _
            "vector."
        FunDesc_sInterestRatesConvert_SpotToAccumulationFactor.FunctionName = "sInterestRatesConvert_SpotToAccumulationFactor"
        FunDesc_sInterestRatesConvert_SpotToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_SpotToAccumulationFactorSpotYieldVector)
        FunDesc_sInterestRatesConvert_SpotToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_SpotToAccumulationFactorTenorVector)
        FunDesc_sInterestRatesConvert_SpotToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_SpotToAccumulationFactorContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor
        FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor.Description = "Converts a forward yield vector to an accumulation facto" & _
            "r vector."
        FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor.FunctionName = "sInterestRatesConvert_ForwardToAccumulationFactor"
        FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorForwardYieldVector)
        FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorTenorVector)
        FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_AccumulationFactorToSpot
        FunDesc_sInterestRatesConvert_AccumulationFactorToSpot.Description = "Converts an accumulation factor vector to a spot yield v" & _
            "ector."
        FunDesc_sInterestRatesConvert_AccumulationFactorToSpot.FunctionName = "sInterestRatesConvert_AccumulationFactorToSpot"
        FunDesc_sInterestRatesConvert_AccumulationFactorToSpot.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToSpotAccumulationFactorsVector)
        FunDesc_sInterestRatesConvert_AccumulationFactorToSpot.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToSpotTenorVector)
        FunDesc_sInterestRatesConvert_AccumulationFactorToSpot.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToSpotContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_AccumulationFactorToForward
        FunDesc_sInterestRatesConvert_AccumulationFactorToForward.Description = "Converts an accumulation factors vector to a forward yie" & _
            "ld vector."
        FunDesc_sInterestRatesConvert_AccumulationFactorToForward.FunctionName = "sInterestRatesConvert_AccumulationFactorToForward"
        FunDesc_sInterestRatesConvert_AccumulationFactorToForward.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToForwardAccumulationFactorsVector)
        FunDesc_sInterestRatesConvert_AccumulationFactorToForward.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToForwardTenorVector)
        FunDesc_sInterestRatesConvert_AccumulationFactorToForward.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_AccumulationFactorToForwardContinuousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturns
        FunDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturns.Description = "Converts the continuous compounded returns vector to a s" & _
            "imple compounded returns vector."
        FunDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturns.FunctionName = "sInterestRatesConvert_ContinuousToSimpleCompoundedReturns"
        FunDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturns.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturnsContinousCompoundedReturns)
        ' FunDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturns
        FunDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturns.Description = "Converts the simple compounded returns vector to a conti" & _
            "nuous compounded returns vector."
        FunDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturns.FunctionName = "sInterestRatesConvert_SimpleToContinuousCompoundedReturns"
        FunDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturns.ParameterDescriptors.Add(PramDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturnsSimpleCompoundedReturns)
        ' FunDesc_sOptions_BlackScholes
        FunDesc_sOptions_BlackScholes.Description = "Returns the European option price using the standard Black " & _
            "and Scholes formula."
        FunDesc_sOptions_BlackScholes.FunctionName = "sOptions_BlackScholes"
        FunDesc_sOptions_BlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_BlackScholesCallOrPut)
        FunDesc_sOptions_BlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_BlackScholesAssetPrice)
        FunDesc_sOptions_BlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_BlackScholesStrikePrice_)
        FunDesc_sOptions_BlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_BlackScholesTimeToMaturity)
        FunDesc_sOptions_BlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_BlackScholesRiskFreeRate)
        FunDesc_sOptions_BlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_BlackScholesVolatility)
        ' FunDesc_sOptions_Merton73
        FunDesc_sOptions_Merton73.Description = "Returns the European option on stock indices price using " & _
            "the Merton (1973) formula."
        FunDesc_sOptions_Merton73.FunctionName = "sOptions_Merton73"
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73CallOrPut)
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73AssetPrice)
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73StrikePrice_)
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73TimeToMaturity)
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73RiskFreeRate)
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73DividendYield)
        FunDesc_sOptions_Merton73.ParameterDescriptors.Add(PramDesc_sOptions_Merton73Volatility)
        ' FunDesc_sOptions_Black76
        FunDesc_sOptions_Black76.Description = "Returns the European option on futures/forwards using the " & _
            "Black (1977) formula."
        FunDesc_sOptions_Black76.FunctionName = "sOptions_Black76"
        FunDesc_sOptions_Black76.ParameterDescriptors.Add(PramDesc_sOptions_Black76CallOrPut)
        FunDesc_sOptions_Black76.ParameterDescriptors.Add(PramDesc_sOptions_Black76FuturesPrice)
        FunDesc_sOptions_Black76.ParameterDescriptors.Add(PramDesc_sOptions_Black76StrikePrice_)
        FunDesc_sOptions_Black76.ParameterDescriptors.Add(PramDesc_sOptions_Black76TimeToMaturity)
        FunDesc_sOptions_Black76.ParameterDescriptors.Add(PramDesc_sOptions_Black76RiskFreeRate)
        FunDesc_sOptions_Black76.ParameterDescriptors.Add(PramDesc_sOptions_Black76Volatility)
        ' FunDesc_sOptions_GarmanKolhagen
        FunDesc_sOptions_GarmanKolhagen.Description = "Returns the European option on currency using the Garman an" & _
            "d Kohlhagen (1983) formula."
        FunDesc_sOptions_GarmanKolhagen.FunctionName = "sOptions_GarmanKolhagen"
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenCallOrPut)
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenCurrentExchangeRate_DomesticPerForeign)
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenStrikeExchangeRate_)
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenTimeToMaturity)
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenDomesticRiskFreeRate)
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenForeignRiskFreeRate)
        FunDesc_sOptions_GarmanKolhagen.ParameterDescriptors.Add(PramDesc_sOptions_GarmanKolhagenVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholes
        FunDesc_sOptions_GeneralizedBlackScholes.Description = "Returns the European option price using the Generalized Bl" & _
            "ack and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholes.FunctionName = "sOptions_GeneralizedBlackScholes"
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholes_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholes.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholesDelta
        FunDesc_sOptions_GeneralizedBlackScholesDelta.Description = "Returns the delta of a European option calculated with t" & _
            "he Generalized Black and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholesDelta.FunctionName = "sOptions_GeneralizedBlackScholesDelta"
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDeltaCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDeltaAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDeltaStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDeltaTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDeltaRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDelta_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholesDelta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesDeltaVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholesGamma
        FunDesc_sOptions_GeneralizedBlackScholesGamma.Description = "Returns the gamma of a European option calculated with t" & _
            "he Generalized Black and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholesGamma.FunctionName = "sOptions_GeneralizedBlackScholesGamma"
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGammaCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGammaAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGammaStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGammaTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGammaRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGamma_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholesGamma.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesGammaVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholesTheta
        FunDesc_sOptions_GeneralizedBlackScholesTheta.Description = "Returns the theta of a European option calculated with t" & _
            "he Generalized Black and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholesTheta.FunctionName = "sOptions_GeneralizedBlackScholesTheta"
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesThetaCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesThetaAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesThetaStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesThetaTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesThetaRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesTheta_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholesTheta.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesThetaVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholesVega
        FunDesc_sOptions_GeneralizedBlackScholesVega.Description = "Returns the vega of a European option calculated with the" & _
            " Generalized Black and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholesVega.FunctionName = "sOptions_GeneralizedBlackScholesVega"
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVegaCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVegaAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVegaStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVegaTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVegaRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVega_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholesVega.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesVegaVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholesRho
        FunDesc_sOptions_GeneralizedBlackScholesRho.Description = "Returns the rho of a European option calculated with the " & _
            "Generalized Black and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholesRho.FunctionName = "sOptions_GeneralizedBlackScholesRho"
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRhoCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRhoAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRhoStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRhoTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRhoRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRho_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholesRho.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesRhoVolatility)
        ' FunDesc_sOptions_GeneralizedBlackScholesCarry
        FunDesc_sOptions_GeneralizedBlackScholesCarry.Description = "Returns the carry sensitivity of a European option calcul" & _
            "ated with the Generalized Black and Scholes formula."
        FunDesc_sOptions_GeneralizedBlackScholesCarry.FunctionName = "sOptions_GeneralizedBlackScholesCarry"
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarryCallOrPut)
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarryAssetPrice)
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarryStrikePrice)
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarryTimeToMaturity)
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarryRiskFreeRate)
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarry_CostOfCarry)
        FunDesc_sOptions_GeneralizedBlackScholesCarry.ParameterDescriptors.Add(PramDesc_sOptions_GeneralizedBlackScholesCarryVolatility)
        ' FunDesc_sOptions_French
        FunDesc_sOptions_French.Description = "Returns the French (1984) adjusted Black and Scholes mode" & _
            "l for trading day volatility."
        FunDesc_sOptions_French.FunctionName = "sOptions_French"
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchCallOrPut)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchAssetPrice)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchStrikePrice)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchCalendarTime)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchTradingTime)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchRiskFreeRate)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_French_CostOfCarry)
        FunDesc_sOptions_French.ParameterDescriptors.Add(PramDesc_sOptions_FrenchVolatility)
        ' FunDesc_sOptions_JumpDiffusion
        FunDesc_sOptions_JumpDiffusion.Description = "Returns the European option price using the Merton (1976) jum" & _
            "p diffusion model."
        FunDesc_sOptions_JumpDiffusion.FunctionName = "sOptions_JumpDiffusion"
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionCallOrPut)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionAssetPrice)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionStrikePrice)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionTimeToMaturity)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionRiskFreeRate)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionVolatility)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusion_JumpsPerYear)
        FunDesc_sOptions_JumpDiffusion.ParameterDescriptors.Add(PramDesc_sOptions_JumpDiffusionPercentOfTotalVolatility)
        ' FunDesc_sOptions_MiltersenSchwartz
        FunDesc_sOptions_MiltersenSchwartz.Description = "Returns the European option price using the Miltersen Schwa" & _
            "rtz (1997) commodity option model."
        FunDesc_sOptions_MiltersenSchwartz.FunctionName = "sOptions_MiltersenSchwartz"
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzCallOrPut)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzPriceZCB)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzFuturesPrice)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzStrikePrice)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzTimeToOptionMaturity)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartz_TimeToFuturesMaturity)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzVolSpotCmdty)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzVolFutureConvYield)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzVolForwardRate)
        FunDesc_sOptions_MiltersenSchwartz.ParameterDescriptors.Add(PramDesc_sOptions_MiltersenSchwartzCorrelCmdtyAndConvYield)
        ' FunDesc_sOptions_RollGeskeWhaley
        FunDesc_sOptions_RollGeskeWhaley.Description = "Returns the price of an American call on stock with known d" & _
            "ividends using the Roll-Geske-Whaley formula."
        FunDesc_sOptions_RollGeskeWhaley.FunctionName = "sOptions_RollGeskeWhaley"
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyAssetPrice)
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyStrikePrice)
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyTimeToDividendPayout)
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyTimeToOptionExpiration)
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyRiskFreeRate)
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyCashDividend)
        FunDesc_sOptions_RollGeskeWhaley.ParameterDescriptors.Add(PramDesc_sOptions_RollGeskeWhaleyVolatility)
        ' FunDesc_sOptions_BAWAmericanApprox
        FunDesc_sOptions_BAWAmericanApprox.Description = "Returns the approximate price of an American option on stoc" & _
            "k using the Barone-Adesi and Whaley (1987) formula."
        FunDesc_sOptions_BAWAmericanApprox.FunctionName = "sOptions_BAWAmericanApprox"
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApproxCallOrPut)
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApproxAssetPrice)
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApproxStrikePrice)
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApproxTimeToMaturity)
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApproxRiskFreeRate)
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApprox_CostOfCarry)
        FunDesc_sOptions_BAWAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BAWAmericanApproxVolatility)
        ' FunDesc_sOptions_BSAmericanApprox
        FunDesc_sOptions_BSAmericanApprox.Description = "Returns the approximate price of an American option on stoc" & _
            "k using the Bjerksund and Stensland (1993) formula."
        FunDesc_sOptions_BSAmericanApprox.FunctionName = "sOptions_BSAmericanApprox"
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApproxCallOrPut)
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApproxAssetPrice)
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApproxStrikePrice)
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApproxTimeToMaturity)
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApproxRiskFreeRate)
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApprox_CostOfCarry)
        FunDesc_sOptions_BSAmericanApprox.ParameterDescriptors.Add(PramDesc_sOptions_BSAmericanApproxVolatility)
        ' FunDesc_sOptions_Executive
        FunDesc_sOptions_Executive.Description = "Returns the price of an executive stock option."
        FunDesc_sOptions_Executive.FunctionName = "sOptions_Executive"
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveCallOrPut)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveAssetPrice)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveStrikePrice)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveTimeToMaturity)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveRiskFreeRate)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_Executive_CostOfCarry)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveVolatility)
        FunDesc_sOptions_Executive.ParameterDescriptors.Add(PramDesc_sOptions_ExecutiveJumpRatePerYear)
        ' FunDesc_sOptions_ForwardStartOption
        FunDesc_sOptions_ForwardStartOption.Description = "Returns the price of a forward start option."
        FunDesc_sOptions_ForwardStartOption.FunctionName = "sOptions_ForwardStartOption"
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionCallOrPut)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionAssetPrice)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionStrikeAlpha)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionTimeToForwardStart)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOption_TimeToMaturity)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionRiskFreeRate)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionCostOfCarry)
        FunDesc_sOptions_ForwardStartOption.ParameterDescriptors.Add(PramDesc_sOptions_ForwardStartOptionVolatility)
        ' FunDesc_sOptions_TimeSwitchOption
        FunDesc_sOptions_TimeSwitchOption.Description = "Returns the price of a time switch option (discrete)."
        FunDesc_sOptions_TimeSwitchOption.FunctionName = "sOptions_TimeSwitchOption"
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionCallOrPut)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionAssetPrice)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionStrikePrice)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionAccumulatedAmount)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionTimeToMaturity)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionNumberTimeUnitsFulfilled)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionTimeInterval)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionRiskFreeRate)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionCostOfCarry)
        FunDesc_sOptions_TimeSwitchOption.ParameterDescriptors.Add(PramDesc_sOptions_TimeSwitchOptionVolatility)
        ' FunDesc_sOptions_SimpleChooser
        FunDesc_sOptions_SimpleChooser.Description = "Returns the price of a simple chooser option."
        FunDesc_sOptions_SimpleChooser.FunctionName = "sOptions_SimpleChooser"
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooserAssetPrice)
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooserStrikePrice)
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooserChooserTime)
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooserTimeToMaturity)
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooser_RiskFreeRate)
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooserCostOfCarry)
        FunDesc_sOptions_SimpleChooser.ParameterDescriptors.Add(PramDesc_sOptions_SimpleChooserVolatility)
        ' FunDesc_sOptions_ComplexChooser
        FunDesc_sOptions_ComplexChooser.Description = "Returns the price of a complex chooser option."
        FunDesc_sOptions_ComplexChooser.FunctionName = "sOptions_ComplexChooser"
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserAssetPrice)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserStrikePriceCall)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserStrikePricePut)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserChooserTime)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserTimeToMaturityCall)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooser_TimeToMaturityPut)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserRiskFreeRate)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserCostOfCarry)
        FunDesc_sOptions_ComplexChooser.ParameterDescriptors.Add(PramDesc_sOptions_ComplexChooserVolatility)
        ' FunDesc_sOptions_OptionsOnOptions
        FunDesc_sOptions_OptionsOnOptions.Description = "Returns the price of an option on option."
        FunDesc_sOptions_OptionsOnOptions.FunctionName = "sOptions_OptionsOnOptions"
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsTypeFlag)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsAssetPrice)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsStrikeUnderlyingOption)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsStrikeOptionOnOption)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsTimeToMaturityOptionOnOption)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptions_TimeToMaturityUnderlyingOption)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsRiskFreeRate)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsCostOfCarry)
        FunDesc_sOptions_OptionsOnOptions.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnOptionsVolatility)
        ' FunDesc_sOptions_ExtendibleWriter
        FunDesc_sOptions_ExtendibleWriter.Description = "Returns the price of a writer extendible option."
        FunDesc_sOptions_ExtendibleWriter.FunctionName = "sOptions_ExtendibleWriter"
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterCallOrPut)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterAssetPrice)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterInitialStrikePrice)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterExtendedStrikePrice)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterInitialTimeToMaturity)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriter_ExtendedTimeToMaturity)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterRiskFreeRate)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterCostOfCarry)
        FunDesc_sOptions_ExtendibleWriter.ParameterDescriptors.Add(PramDesc_sOptions_ExtendibleWriterVolatility)
        ' FunDesc_sOptions_TwoAssetCorrelation
        FunDesc_sOptions_TwoAssetCorrelation.Description = "Returns the price of option on two correlated assets."
        FunDesc_sOptions_TwoAssetCorrelation.FunctionName = "sOptions_TwoAssetCorrelation"
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationCallOrPut)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationAssetPrice1)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationAssetPrice2)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationStrikePrice1)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationStrikePrice2)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationTimeToMaturity)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelation_CostOfCarry1)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationCostOfCarry2)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationRiskFreeRate)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationVolatility1)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationVolatility2)
        FunDesc_sOptions_TwoAssetCorrelation.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetCorrelationCorrelation)
        ' FunDesc_sOptions_EuropeanExchangeOption
        FunDesc_sOptions_EuropeanExchangeOption.Description = "Returns the price of a European option to exchange one ass" & _
            "et for another."
        FunDesc_sOptions_EuropeanExchangeOption.FunctionName = "sOptions_EuropeanExchangeOption"
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionAssetPrice1)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionAssetPrice2)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionQuantityAsset1)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionQuantityAsset2)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionTimeToMaturity)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionRiskFreeRate)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionCostOfCarry1)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOption_CostOfCarry2)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionVolatility1)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionVolatility2)
        FunDesc_sOptions_EuropeanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_EuropeanExchangeOptionCorrelation)
        ' FunDesc_sOptions_AmericanExchangeOption
        FunDesc_sOptions_AmericanExchangeOption.Description = "Returns the price of an American option to exchange one as" & _
            "set for another."
        FunDesc_sOptions_AmericanExchangeOption.FunctionName = "sOptions_AmericanExchangeOption"
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionAssetPrice1)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionAssetPrice2)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionQuantityAsset1)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionQuantityAsset2)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionTimeToMaturity)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionRiskFreeRate)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionCostOfCarry1)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOption_CostOfCarry2)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionVolatility1)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionVolatility2)
        FunDesc_sOptions_AmericanExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_AmericanExchangeOptionCorrelation)
        ' FunDesc_sOptions_ExchangeExchangeOption
        FunDesc_sOptions_ExchangeExchangeOption.Description = "Returns the price of an exchange option on exchange option" & _
            "."
        FunDesc_sOptions_ExchangeExchangeOption.FunctionName = "sOptions_ExchangeExchangeOption"
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionTypeFlag)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionAssetPrice1)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionAssetPrice2)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionQuantityOfAsset2)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturity)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturityUnderlyingOption)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionRiskFreeRate)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry1)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry2)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionVolatility1)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionVolatility2)
        FunDesc_sOptions_ExchangeExchangeOption.ParameterDescriptors.Add(PramDesc_sOptions_ExchangeExchangeOptionCorrelation)
        ' FunDesc_sOptions_OptionsOnTheMaxMin
        FunDesc_sOptions_OptionsOnTheMaxMin.Description = "Returns the price of an option on the maximum or minimum of " & _
            "two risky assets."
        FunDesc_sOptions_OptionsOnTheMaxMin.FunctionName = "sOptions_OptionsOnTheMaxMin"
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinTypeFlag)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice1)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice2)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinStrikePrice)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinTimeToMaturity)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinRiskFreeRate)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry1)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry2)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinVolatility1)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinVolatility2)
        FunDesc_sOptions_OptionsOnTheMaxMin.ParameterDescriptors.Add(PramDesc_sOptions_OptionsOnTheMaxMinCorrelation)
        ' FunDesc_sOptions_SpreadApproximation
        FunDesc_sOptions_SpreadApproximation.Description = "Returns the approximate price of a spread option."
        FunDesc_sOptions_SpreadApproximation.FunctionName = "sOptions_SpreadApproximation"
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationCallOrPut)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationFuturesPrice1)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationFuturesPrice2)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationStrikePrice)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationTimeToMaturity)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximation_RiskFreeRate)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationVolatilityFutures1)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationVolatilityFutures2)
        FunDesc_sOptions_SpreadApproximation.ParameterDescriptors.Add(PramDesc_sOptions_SpreadApproximationCorrelation)
        ' FunDesc_sOptions_FloatingStrikeLookback
        FunDesc_sOptions_FloatingStrikeLookback.Description = "Returns the price of a lookback option with a floating str" & _
            "ike."
        FunDesc_sOptions_FloatingStrikeLookback.FunctionName = "sOptions_FloatingStrikeLookback"
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackCallOrPut)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackAssetPrice)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMinimum)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMaximum)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackTimeToMaturity)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookback_RiskFreeRate)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackCostOfCarry)
        FunDesc_sOptions_FloatingStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FloatingStrikeLookbackVolatility)
        ' FunDesc_sOptions_FixedStrikeLookback
        FunDesc_sOptions_FixedStrikeLookback.Description = "Returns the price of a lookback option with a fixed strike."
        FunDesc_sOptions_FixedStrikeLookback.FunctionName = "sOptions_FixedStrikeLookback"
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackCallOrPut)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackAssetPrice)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackAssetPriceMinimum)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackAssetPriceMaximum)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackStrikePrice)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackTimeToMaturity)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookback_RiskFreeRate)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackCostOfCarry)
        FunDesc_sOptions_FixedStrikeLookback.ParameterDescriptors.Add(PramDesc_sOptions_FixedStrikeLookbackVolatility)
        ' FunDesc_sOptions_PartialFloatLB
        FunDesc_sOptions_PartialFloatLB.Description = "Returns the price of lookback option with a partial-time flo" & _
            "ating strike."
        FunDesc_sOptions_PartialFloatLB.FunctionName = "sOptions_PartialFloatLB"
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBCallOrPut)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBAssetPrice)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBAssetPriceMinimum)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBAssetPriceMaximum)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBLengthLookbackPeriod)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLB_TimeToMaturity)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBRiskFreeRate)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBCostOfCarry)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBVolatility)
        FunDesc_sOptions_PartialFloatLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFloatLBAboveBellowActualExtremum)
        ' FunDesc_sOptions_PartialFixedLB
        FunDesc_sOptions_PartialFixedLB.Description = "Returns the price of lookback option with a partial-time fixe" & _
            "d strike."
        FunDesc_sOptions_PartialFixedLB.FunctionName = "sOptions_PartialFixedLB"
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBCallOrPut)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBAssetPrice)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBStrikePrice)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBTimeToStartLookbackPeriod)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLB_TimeToMaturity)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBRiskFreeRate)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBCostOfCarry)
        FunDesc_sOptions_PartialFixedLB.ParameterDescriptors.Add(PramDesc_sOptions_PartialFixedLBVolatility)
        ' FunDesc_sOptions_ExtremeSpreadOption
        FunDesc_sOptions_ExtremeSpreadOption.Description = "Returns the price of an extreme spread option. "
        FunDesc_sOptions_ExtremeSpreadOption.FunctionName = "sOptions_ExtremeSpreadOption"
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionTypeFlag)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionAssetPrice)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMinimum)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMaximum)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionFirstTimePeriod)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionTimeToMaturity)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionRiskFreeRate)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionCostOfCarry)
        FunDesc_sOptions_ExtremeSpreadOption.ParameterDescriptors.Add(PramDesc_sOptions_ExtremeSpreadOptionVolatility)
        ' FunDesc_sOptions_StandardBarrier
        FunDesc_sOptions_StandardBarrier.Description = "Returns the price of a standard barrier option."
        FunDesc_sOptions_StandardBarrier.FunctionName = "sOptions_StandardBarrier"
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierTypeFlag)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierAssetPrice)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierStrikePrice)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierBarrier)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierCashRebate)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierTimeToMaturity)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrier_RiskFreeRate)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierCostOfCarry)
        FunDesc_sOptions_StandardBarrier.ParameterDescriptors.Add(PramDesc_sOptions_StandardBarrierVolatility)
        ' FunDesc_sOptions_DoubleBarrier
        FunDesc_sOptions_DoubleBarrier.Description = "Returns the price of a double barrier option."
        FunDesc_sOptions_DoubleBarrier.FunctionName = "sOptions_DoubleBarrier"
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierTypeFlag)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierAssetPrice)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierStrikePrice)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierDiscreteAdjustedLowerBarrier)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierDiscreteAdjustedUpperBarrier)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierTimeToMaturity)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrier_RiskFreeRate)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierCostOfCarry)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierVolatility)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierUpperCurvature)
        FunDesc_sOptions_DoubleBarrier.ParameterDescriptors.Add(PramDesc_sOptions_DoubleBarrierLowerCurvature)
        ' FunDesc_sOptions_PartialTimeBarrier
        FunDesc_sOptions_PartialTimeBarrier.Description = "Returns the price of a partial-time single asset barrier opt" & _
            "ion."
        FunDesc_sOptions_PartialTimeBarrier.FunctionName = "sOptions_PartialTimeBarrier"
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierTypeFlag)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierAssetPrice)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierStrikePrice)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierBarrier)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrier_TimeToMaturity1)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierTimeToMaturity2)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierRiskFreeRate)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierCostOfCarry)
        FunDesc_sOptions_PartialTimeBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeBarrierVolatility)
        ' FunDesc_sOptions_TwoAssetBarrier
        FunDesc_sOptions_TwoAssetBarrier.Description = "Returns the price of a barrier option on two assets."
        FunDesc_sOptions_TwoAssetBarrier.FunctionName = "sOptions_TwoAssetBarrier"
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierTypeFlag)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierAssetPrice1)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierAssetPrice2)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierStrikePrice)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierBarrier)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrier_TimeToMaturity)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierRiskFreeRate)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierCostOfCarry1)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierCostOfCarry2)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierVolatility1)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierVolatility2)
        FunDesc_sOptions_TwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_TwoAssetBarrierCorrelation)
        ' FunDesc_sOptions_PartialTimeTwoAssetBarrier
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.Description = "Returns the price of a partial-time barrier option on two" & _
            " assets."
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.FunctionName = "sOptions_PartialTimeTwoAssetBarrier"
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierTypeFlag)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierAssetPrice1)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierAssetPrice2)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierStrikePrice)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierBarrier)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierBarrierLifeTime)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierTimeToMaturity)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrier_RiskFreeRate)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierCostOfCarry1)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierCostOfCarry2)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility1)
        FunDesc_sOptions_PartialTimeTwoAssetBarrier.ParameterDescriptors.Add(PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility2)
    End Sub

End Class
