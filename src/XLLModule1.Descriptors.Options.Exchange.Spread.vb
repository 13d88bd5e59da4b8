' Declares the Add-in Express descriptor fields through which this XLL module describes its
' two-asset option worksheet functions to Excel. Each function descriptor is followed by the
' parameter descriptors for that function's arguments, in the order the arguments appear. The
' fields hold only descriptor objects and no pricing logic. Because the class is Partial and
' inherits ADXXLLModule, these fields become part of the one XLLModule1 type. Being Friend, other
' files of the same assembly can reach them.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

Partial Public Class XLLModule1

    Inherits ADXXLLModule

#Region "----- Add-in Express Items ------"

    ''' <summary>
    ''' This correlation parameter's name ties it to the two-asset correlation function, not to the
    ''' European exchange group that starts on the next line, so keep it with that function's
    ''' parameters if the declarations are reordered.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_TwoAssetCorrelationCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Opens the European exchange group. Its parameters take a price, a quantity, a cost of carry
    ''' and a volatility for each asset, plus shared maturity, rate and correlation. Unlike the
    ''' max/min group, there is no strike and no type flag. WithEvents lets handlers attach through
    ''' Handles clauses, and assigning a new instance to the field moves those handlers to the new
    ''' object.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_EuropeanExchangeOption As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionAssetPrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionAssetPrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionQuantityAsset1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionQuantityAsset2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionCostOfCarry1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike CostOfCarry1 above it, this name has an underscore before CostOfCarry2, so a search
    ''' on the plain pattern will skip this field.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOption_CostOfCarry2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionVolatility1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionVolatility2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_EuropeanExchangeOptionCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The American exchange group has the same eleven parameters in the same order as the European
    ''' group, so a change to one list usually needs the same change in the other.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_AmericanExchangeOption As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionAssetPrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionAssetPrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionQuantityAsset1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionQuantityAsset2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionCostOfCarry1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' As in the European group, this name has an underscore before CostOfCarry2 while CostOfCarry1
    ''' does not.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOption_CostOfCarry2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionVolatility1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionVolatility2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AmericanExchangeOptionCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The exchange-of-exchange group starts with a type flag and, unlike the two exchange groups
    ''' above, declares no quantity descriptor for asset 1.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_ExchangeExchangeOption As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionTypeFlag As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionAssetPrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionAssetPrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the only quantity descriptor in this group, and it belongs to asset 2.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionQuantityOfAsset2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has a second maturity parameter, one for the underlying option. It follows the
    ''' first maturity, so the two must not be swapped when the argument order changes.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionTimeToMaturityUnderlyingOption As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionCostOfCarry2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionVolatility1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionVolatility2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExchangeExchangeOptionCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The max/min group pairs a type flag with a single strike price that applies to both assets.
    ''' It takes no quantity descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_OptionsOnTheMaxMin As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinTypeFlag As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinAssetPrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This strike parameter comes after both asset prices and before the maturity.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinCostOfCarry2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinVolatility1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinVolatility2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_OptionsOnTheMaxMinCorrelation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The spread group takes futures prices rather than asset prices. Its first parameter is a
    ''' call-or-put selector instead of a parameter named TypeFlag.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_SpreadApproximation As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximationCallOrPut As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximationFuturesPrice1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximationFuturesPrice2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' A single strike applies to the pair of futures prices declared just above.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_SpreadApproximationStrikePrice As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

End Class
