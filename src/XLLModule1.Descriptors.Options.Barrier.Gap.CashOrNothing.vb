' Declares, for the XLLModule1 add-in module that derives from ADXXLLModule, fields that hold
' Excel worksheet-function descriptors and their parameter descriptors for look barrier, discrete
' adjusted barrier, soft barrier, gap, cash-or-nothing and two-asset cash-or-nothing option
' functions. Each function descriptor field is followed by the parameter descriptor fields grouped
' under it. The fields are declared without New, so each one stays Nothing until it is assigned.
' WithEvents lets methods of this partial class handle descriptor events through Handles clauses.
' Friend makes the fields reachable from anywhere in the assembly.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Parameter descriptors for a second volatility and a correlation input, named for the
    ''' partial-time two-asset barrier function; no function descriptor in this file shares that
    ''' name.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_PartialTimeTwoAssetBarrierVolatility2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialTimeTwoAssetBarrierCorrelation As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Look barrier group: this function descriptor plus the nine parameter descriptors that share
    ''' its name prefix. Because the fields are declared WithEvents, renaming one means updating
    ''' every Handles clause and reference that uses it.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_LookBarrier As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierTypeFlag As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierBarrier As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierBarrierLifeTime As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_LookBarrierVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Discrete adjusted barrier group: one function descriptor and four parameter descriptors for
    ''' asset price, barrier, volatility and time interval. It has no type flag, strike or rate
    ''' inputs.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_DiscreteAdjustedBarrier As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_DiscreteAdjustedBarrierAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_DiscreteAdjustedBarrierBarrier As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_DiscreteAdjustedBarrierVolatility As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_DiscreteAdjustedBarrierTimeInterval As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Soft barrier group: one function descriptor and nine parameters, including both a lower and
    ''' an upper barrier. The lower-barrier field has an underscore in its name, and every reference
    ''' must match that spelling exactly.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_SoftBarrier As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierTypeFlag As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrier_LowerBarrier As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierUpperBarrier As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SoftBarrierVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Gap option group: one function descriptor and eight parameters, with two separate strike
    ''' price inputs.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_GapOption As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionStrikePrice1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionStrikePrice2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOption_TimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_GapOptionVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Cash-or-nothing group: one function descriptor and eight parameters, adding a cash amount
    ''' alongside the strike price.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_CashOrNothing As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingCash As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_CashOrNothingVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Two-asset cash-or-nothing group: one function descriptor and eleven parameters, with two
    ''' asset prices, two strikes and two cost-of-carry inputs but only one volatility field.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_TwoAssetCashOrNothing As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingTypeFlag As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingAssetPrice2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingStrikePrice2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingCash As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothing_CostOfCarry1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingCostOfCarry2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TwoAssetCashOrNothingVolatility1 As ADXExcelParameterDescriptor

End Class
