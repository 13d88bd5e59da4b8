' Declares, as fields of the Excel XLL module, the Add-in Express descriptor objects for a group
' of worksheet functions: conversions between compounding conventions, pricers for the
' Black-Scholes family of option models, and two sensitivity functions. Each function descriptor
' field is followed by the parameter descriptor fields that share its name stem. Because the
' fields are declared WithEvents, any method with a Handles clause naming one of them receives
' that object's events, and assigning a different object moves those handlers to it. As Friend
' fields they are reachable anywhere in the assembly, and each holds Nothing until it is assigned.
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToForwardTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToForwardContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Each compounding conversion function takes a single argument, so this function descriptor is
    ''' paired with exactly one parameter descriptor, as is the reverse conversion below.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturns As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The field name spells Continous as it stands, so any Handles clause or assignment that
    ''' refers to it must use that exact spelling.
    ''' </summary>
    Friend WithEvents PramDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturnsContinousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturnsSimpleCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The plain Black-Scholes descriptor is followed by six parameter fields: call or put, asset
    ''' price, strike price, time to maturity, risk-free rate and volatility.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_BlackScholes As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_BlackScholesCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BlackScholesAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The trailing underscore is part of the identifier, here and in the matching strike fields of
    ''' the other models, so references must include it.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_BlackScholesStrikePrice_ As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BlackScholesTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BlackScholesRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BlackScholesVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Merton73 uses the same six inputs as Black-Scholes plus a dividend yield, which gives seven
    ''' parameter fields.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_Merton73 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_Merton73CallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Merton73AssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Merton73StrikePrice_ As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Merton73TimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Merton73RiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Merton73DividendYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Merton73Volatility As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' Black76 keeps six inputs but replaces the asset price with a futures price. Its other
    ''' parameter fields have the same stems as the Black-Scholes ones.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_Black76 As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_Black76CallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Black76FuturesPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Black76StrikePrice_ As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Black76TimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Black76RiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Black76Volatility As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Garman-Kolhagen takes an exchange rate quoted as domestic per foreign and a strike exchange
    ''' rate. The single risk-free rate is replaced by a domestic rate and a foreign rate, which
    ''' gives seven parameter fields.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GarmanKolhagen As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_GarmanKolhagenCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GarmanKolhagenCurrentExchangeRate_DomesticPerForeign As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GarmanKolhagenStrikeExchangeRate_ As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sOptions_GarmanKolhagenTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GarmanKolhagenDomesticRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GarmanKolhagenForeignRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GarmanKolhagenVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholes As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The generalized model adds a cost of carry alongside the risk-free rate. Unlike its
    ''' neighbours, this name has an underscore before CostOfCarry, and references must match it.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholes_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The Delta function repeats the generalized model's parameter list with its own set of
    ''' fields. Assigning or handling one of these fields does not affect the matching field of the
    ''' pricing function.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholesDelta As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDeltaCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDeltaAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDeltaStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDeltaTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDeltaRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDelta_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesDeltaVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The Gamma function follows the same naming pattern, with parameter fields prefixed by its
    ''' own stem.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholesGamma As AddinExpress.MSO.ADXExcelFunctionDescriptor


    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGammaCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGammaAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGammaStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor

End Class
