' Declares, as Friend WithEvents fields of the add-in module, the Add-in Express descriptors for
' several currency-related option worksheet functions and their arguments. Each function
' descriptor is followed by the parameter descriptors for its own arguments: a foreign equity
' option in domestic currency, a quanto, an equity-linked FX option, a takeover FX option and a
' swaption. Two parameter descriptors named for a Levy Asian option sit ahead of these groups.
' Because the class is Partial, these fields belong to the same XLLModule1 object as the rest of
' the module, and WithEvents lets any part of it attach handlers through Handles clauses. The
' declarations create no objects, so each field is Nothing until it is assigned.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Code Added by the add-in wizard"

    ''' <summary>
    ''' These two parameter descriptors come with no function descriptor among the fields in this
    ''' group.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_LevyAsianCostOfCarry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This function descriptor is followed by ten parameter descriptors. There is an exchange
    ''' rate, a domestic rate and a dividend yield, but no foreign rate.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_ForeignEquityOptionInDomesticCurrency As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyExchangeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The underscore is part of this identifier, unlike the neighbouring names, so every reference
    ''' to the field must keep it.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrency_DomesticRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyDividendYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityStock As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyVolatilityCurrency As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForeignEquityOptionInDomesticCurrencyCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' This function's eleven parameters take a fixed exchange rate rather than a spot one, and
    ''' both a domestic and a foreign risk-free rate.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_Quanto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoFixedExchangeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoDomesticRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The underscore before ForeignRiskFreeRate is part of the identifier and must match wherever
    ''' the field is used.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_Quanto_ForeignRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoDividendYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoVolatilityStock As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoVolatilityCurrency As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_QuantoCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' This group has the same eleven parameter names as the quanto group, except that it takes an
    ''' exchange rate where the quanto takes a fixed exchange rate.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_EquityLinkedFXO As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOExchangeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOAssetPrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' As in the other groups, the underscore in this name is part of the identifier.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXO_DomesticRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOForeignRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXODividendYield As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOVolatilityStock As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOVolatilityCurrency As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EquityLinkedFXOCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This takeover FX option has ten parameters. It starts from the value of the foreign firm and
    ''' a number of currency units instead of an asset price, takes no dividend yield, and names its
    ''' horizon TimeToExpiration instead of TimeToMaturity.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_TakeoverFXoption As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionValueForeignFirm As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionNumberOfCurrencyUnits As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionExchangeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionTimeToExpiration As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionDomesticRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionForeignRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionVolatilityStock As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionVolatilityCurrency As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TakeoverFXoptionCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The swaption function has seven parameters and is the only group here with no volatility,
    ''' correlation or exchange-rate argument.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_Swaption As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Selects between a payer and a receiver swaption, in the place the other groups use a
    ''' call-or-put parameter.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_SwaptionPayerOrReceiver As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SwaptionTenorOfSwapInYears As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The swap tenor and the compounding frequency are separate arguments.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_SwaptionCompoundingsPerYear As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SwaptionUnderlyingSwapRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SwaptionStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SwaptionTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Only a single risk-free rate is described for the swaption, not a domestic and foreign pair.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_SwaptionRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

End Class
