' Declares, as fields of the Add-in Express XLL module, the descriptor objects that describe
' option-pricing and Greek worksheet functions to Excel: one function descriptor per function and
' one parameter descriptor per argument. The fields are grouped by function, with each function
' descriptor followed by the parameter descriptors that carry the same name prefix. Because the
' class is Partial, these fields join the other parts of XLLModule1 into one type, so any part can
' reference them. Friend WithEvents makes each field visible across the assembly and lets event
' handlers attach to it through Handles clauses.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Component Designer generated code."
    ''' <summary>
    ''' Each parameter descriptor describes one argument of a worksheet function. Its name is the
    ''' function prefix followed by the argument, so the prefix must stay in step with the function
    ''' descriptor it belongs to. Some names put an underscore before CostOfCarry and others do not,
    ''' so search for both spellings when renaming.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGammaTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGammaRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGamma_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesGammaVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Theta group, like the Vega, Rho and Carry groups below, pairs one function descriptor
    ''' with seven parameters: a call or put flag, asset price, strike price, time to maturity,
    ''' risk-free rate, cost of carry and volatility.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholesTheta As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesThetaCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesThetaAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesThetaStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesThetaTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesThetaRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesTheta_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesThetaVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Vega has its own seven parameter fields rather than reusing Theta's, and each carries the
    ''' Vega prefix.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholesVega As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVegaCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVegaAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVegaStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVegaTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVegaRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVega_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesVegaVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Rho follows the same seven-argument layout, in the same order as Theta and Vega.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholesRho As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRhoCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRhoAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRhoStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRhoTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRhoRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRho_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesRhoVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Carry is the last of the four groups that share the seven-argument layout.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeneralizedBlackScholesCarry As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarryCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarryAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarryStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarryTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarryRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarry_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeneralizedBlackScholesCarryVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' French departs from the generalized Black-Scholes layout. It takes two time arguments,
    ''' calendar time and trading time, in place of a single time to maturity, which gives it eight
    ''' parameter descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_French As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchCalendarTime As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchTradingTime As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_French_CostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FrenchVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' JumpDiffusion also has eight parameter descriptors but none for cost of carry. After
    ''' volatility it adds JumpsPerYear and PercentOfTotalVolatility, which keep those names exactly
    ''' as declared.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_JumpDiffusion As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusion_JumpsPerYear As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_JumpDiffusionPercentOfTotalVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' MiltersenSchwartz is declared here only as a function descriptor, with no parameter
    ''' descriptors after it in this region. Renaming any of these WithEvents fields means updating
    ''' every Handles clause and assignment that uses the old name, or the project will not compile.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_MiltersenSchwartz As AddinExpress.MSO.ADXExcelFunctionDescriptor
#End Region

End Class
