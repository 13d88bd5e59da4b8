' Declares, as fields of the XLL add-in module class, the Add-in Express descriptors for a group
' of binary and Asian option worksheet functions. Each function descriptor is followed by the
' parameter descriptors that share its name prefix, so the declaration order groups every function
' with its arguments. Nothing is created or assigned here; the fields only reserve typed slots.
' Option Strict Off allows late binding and implicit narrowing conversions in this file, while
' Option Explicit On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    
    ''' <summary>
    ''' These two parameters share the two-asset cash-or-nothing prefix but have no function
    ''' descriptor in this block. The trailing numeral keeps this volatility separate from any other
    ''' volatility parameter of the same function.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingVolatility2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingCorrelation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' WithEvents lets methods attach to this descriptor's events through Handles clauses.
    ''' Assigning a different object to the field moves those handlers to the new object.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_AssetOrNothing As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The call-or-put parameter picks the payoff direction. Asset-or-nothing otherwise takes the
    ''' usual spot, strike, time, rate, carry and volatility inputs.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_AssetOrNothingCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AssetOrNothingAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AssetOrNothingStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AssetOrNothingTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AssetOrNothingRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AssetOrNothingCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_AssetOrNothingVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Supershare has no call-or-put parameter. Instead it takes a lower and an upper strike price
    ''' that bound the payoff range.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_SuperShare As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareLowerStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareUpperStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SuperShareVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The binary barrier function uses a type flag in place of call-or-put. It adds a barrier
    ''' level and a cash amount to the standard inputs.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_BinaryBarrier As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierTypeFlag As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierBarrier As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierCash As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BinaryBarrierVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The geometric average rate option takes an average price already observed and two times, the
    ''' original and the remaining time to maturity. Together these let part of the averaging period
    ''' lie in the past.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GeometricAverageRateOption As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionAveragePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOption_OriginalTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionRemainingTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GeometricAverageRateOptionVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Turnbull-Wakeman adds a time to the start of the averaging period to the inputs of the
    ''' geometric average rate option. It is the only function here with that parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_TurnbullWakemanAsian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianAveragePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsian_OriginalTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianRemainingTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianTimeToStartAveragePeriod As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TurnbullWakemanAsianVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Levy Asian function shares the average price and the original and remaining time
    ''' parameters with the other Asian functions above.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_LevyAsian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianAveragePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsian_OriginalTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianRemainingTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LevyAsianRiskFreeRate As ADXExcelParameterDescriptor
End Class
