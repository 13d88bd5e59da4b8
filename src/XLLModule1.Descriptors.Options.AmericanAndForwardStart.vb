' Holds the fields for Add-in Express descriptors of worksheet functions and their arguments, for
' several option pricing routines in an XLL module. Option Explicit On requires every variable in
' the file to be declared. Because the class is Partial, these fields join the other parts of
' XLLModule1, which inherits ADXXLLModule, and as Friend fields any code in the same assembly can
' reach them. Most fields come in groups: an ADXExcelFunctionDescriptor for one function, then the
' ADXExcelParameterDescriptor fields for its arguments. None has an initializer, so each is
' Nothing until assigned, and WithEvents lets class methods handle their events through Handles
' clauses.
Option Explicit On

Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Array
Imports System.Math

Imports Extreme.Statistics
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Statistics.Distributions
Imports Extreme.Mathematics.LinearAlgebra
Imports SAFE.Common
Imports SAFE.Constants
Imports SAFE.Conversions
Imports SAFE.StochasticVolatility
Imports SAFE.DateTimeFunctions
Imports SAFE.DayCountBasis
Imports SAFE.Enumerations
Imports SAFE.ErrorCheck
Imports SAFE.FinancialMath
Imports SAFE.Financials
Imports SAFE.General
Imports SAFE.Math
Imports SAFE.Misc
Imports SAFE.Options
Imports SAFE.Statistics
Imports SAFE.TechnicalAnalysis
Imports SAFE.Utilities

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' These ten parameter descriptors share the MiltersenSchwartz prefix. They cover a call-or-put
    ''' choice, a zero-coupon bond price, futures and strike prices, two maturities, three
    ''' volatilities and one correlation, and no function descriptor comes before them here.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzPriceZCB As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzFuturesPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzTimeToOptionMaturity As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike its neighbours, this name has an underscore after MiltersenSchwartz, so every
    ''' reference must spell it exactly as written.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartz_TimeToFuturesMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzVolSpotCmdty As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzVolFutureConvYield As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzVolForwardRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_MiltersenSchwartzCorrelCmdtyAndConvYield As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The seven RollGeskeWhaley parameters follow this descriptor: asset price, strike, time to
    ''' dividend payout, time to expiration, risk-free rate, cash dividend and volatility. Unlike
    ''' the groups after it, this group has no call-or-put parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_RollGeskeWhaley As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyTimeToDividendPayout As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyTimeToOptionExpiration As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyCashDividend As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_RollGeskeWhaleyVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Seven parameters follow this descriptor, starting with a call-or-put flag. Only the
    ''' cost-of-carry field has an underscore in its name.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_BAWAmericanApprox As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApproxCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApproxAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApproxStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApproxTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApproxRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApprox_CostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BAWAmericanApproxVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group matches the BAWAmericanApprox group field for field: the same seven arguments in
    ''' the same order, including the underscored cost-of-carry name.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_BSAmericanApprox As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApproxCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApproxAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApproxStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApproxTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApproxRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApprox_CostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_BSAmericanApproxVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Executive group has eight parameters: the seven arguments of the two groups above, then
    ''' a jump rate per year at the end.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_Executive As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveStrikePrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveTimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_Executive_CostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveVolatility As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ExecutiveJumpRatePerYear As ADXExcelParameterDescriptor
    ''' <summary>
    ''' ForwardStartOption has a strike alpha where the other groups have a strike price. It takes
    ''' two times, to forward start and to maturity, for eight parameters in all. In this group the
    ''' underscore is on the time-to-maturity field.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_ForwardStartOption As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionStrikeAlpha As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionTimeToForwardStart As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOption_TimeToMaturity As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionRiskFreeRate As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionCostOfCarry As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_ForwardStartOptionVolatility As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Four TimeSwitchOption parameter descriptors follow: call or put, asset price, strike price
    ''' and accumulated amount.
    ''' </summary>
    Friend WithEvents FunDesc_sOptions_TimeSwitchOption As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sOptions_TimeSwitchOptionCallOrPut As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TimeSwitchOptionAssetPrice As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptions_TimeSwitchOptionStrikePrice As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The accumulated-amount descriptor is the last field in this part of the class.
    ''' </summary>
    Friend WithEvents PramDesc_sOptions_TimeSwitchOptionAccumulatedAmount As ADXExcelParameterDescriptor

End Class
