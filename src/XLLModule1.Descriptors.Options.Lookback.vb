' Declares, as fields of the partial XLLModule1 class, the Add-in Express descriptor objects for a
' set of Excel worksheet functions and their parameters. Each ADXExcelFunctionDescriptor field is
' followed by the ADXExcelParameterDescriptor fields that share its name prefix, so the layout
' groups each function with its parameters. Nothing here creates, configures or links these
' objects, so each field holds Nothing until it is assigned. Being Friend, the fields can be
' reached from any code in the same assembly.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    ''' <summary>
    ''' These five parameter descriptors have no function descriptor declared before them in this
    ''' part, so their shared SpreadApproximation prefix is the only thing that groups them.
    ''' WithEvents lets methods of the class handle a descriptor's events through Handles clauses.
    ''' Assigning a new object to such a field moves those handlers to it, and assigning Nothing
    ''' detaches them.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_SpreadApproximationTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximation_RiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximationVolatilityFutures1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximationVolatilityFutures2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_SpreadApproximationCorrelation As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The floating-strike group has eight parameters: a call-or-put flag, the asset price with its
    ''' minimum and maximum, time to maturity, rate, cost of carry and volatility.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_FloatingStrikeLookback As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMinimum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackAssetPriceMaximum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookback_RiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FloatingStrikeLookbackVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The fixed-strike group repeats the floating-strike parameters and adds a strike price,
    ''' giving nine instead of eight.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_FixedStrikeLookback As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackAssetPriceMinimum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackAssetPriceMaximum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookback_RiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_FixedStrikeLookbackVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The PartialFloatLB group has ten parameters. It adds a lookback-period length and the
    ''' AboveBellowActualExtremum parameter to the floating-strike set.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_PartialFloatLB As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBAssetPriceMinimum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBAssetPriceMaximum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBLengthLookbackPeriod As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLB_TimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBVolatility As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFloatLBAboveBellowActualExtremum As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Unlike the floating groups, PartialFixedLB has no minimum or maximum asset price. It takes a
    ''' strike and a lookback start time instead, for eight parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_PartialFixedLB As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBTimeToStartLookbackPeriod As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLB_TimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_PartialFixedLBVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' This group's first parameter is named TypeFlag rather than CallOrPut. Its nine parameters
    ''' include both a first time period and a time to maturity.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_ExtremeSpreadOption As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionTypeFlag As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMinimum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionAssetPriceMaximum As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionFirstTimePeriod As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExtremeSpreadOptionVolatility As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Only one parameter descriptor, the TypeFlag, is declared for this function in this part.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_StandardBarrier As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_StandardBarrierTypeFlag As ADXExcelParameterDescriptor
End Class
