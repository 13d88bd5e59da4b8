Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports System.Runtime.InteropServices.Marshal
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports AddinExpress.RTD
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports Extreme
Imports Extreme.Finance.YieldCurve

#Const RegESRI = "trial"
#Const RegPublisher = "trial"

#Const ActivateHistograms = "active"
#Const ActivateBootstrapping = "active"
#Const ActivateCalibration = "active"

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


#Region "ADX Designer generated code - do not modify"
    ''' <summary>
    ''' Each PramDesc field holds one ADXExcelParameterDescriptor, the Add-in Express object that
    ''' describes a single argument of a worksheet function registered by this XLL module. The
    ''' fields are declared WithEvents, so assigning a new descriptor to a field moves any
    ''' Handles-bound event handlers onto the new object.
    ''' </summary>
    Friend WithEvents PramDesc_sInterestRatesVasicek_PriceZeroCouponBondLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PriceZeroCouponBondVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PriceZeroCouponBondCurrentShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Time to maturity closes this group of Vasicek bond-price arguments. The SpotYield group
    ''' below repeats the same model arguments in the same order and also ends with time to
    ''' maturity.
    ''' </summary>
    Friend WithEvents PramDesc_sInterestRatesVasicek_PriceZeroCouponBondTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike the single-bond functions, PRICES declares cash-flow amounts and cash-flow times in
    ''' place of one time to maturity.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesVasicek_PRICES As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Cash-flow amounts and cash-flow times are declared as two separate arguments. Both come
    ''' before the four model arguments, which follow the same order as in the SpotYield group.
    ''' </summary>
    Friend WithEvents PramDesc_sInterestRatesVasicek_PRICESInstrumentCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PRICESTimeCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PRICESSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PRICESLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PRICESVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_PRICESCurrentShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each FunDesc field holds an ADXExcelFunctionDescriptor for one exposed worksheet function.
    ''' The parameter descriptors declared after it carry that function's suffix in their names,
    ''' which is the only link between a function and its arguments in these declarations.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesVasicek_SpotYield As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_SpotYieldSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_SpotYieldLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_SpotYieldVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_SpotYieldCurrentShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_SpotYieldTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' RAND uses the last short-term rate and a time interval, where the pricing groups use a
    ''' current rate and a time to maturity. It also takes the uniform random number as an argument,
    ''' so the draw comes from whatever the caller supplies.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesVasicek_RAND As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_RANDSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_RANDLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_RANDVolatility As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_RANDLastShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_RANDTimeInterval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_RANDUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' FIT declares only two arguments: a series of historical short-term rates and the time
    ''' interval between them. It takes none of the mean-reversion, long-term-rate or volatility
    ''' arguments that the other Vasicek groups declare.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesVasicek_FIT As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_FITHistoricalShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesVasicek_FITTimeInterval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CIR descriptors name the volatility argument Sigma, where the Vasicek ones use
    ''' Volatility, so a search for one model's argument misses the other's.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesCIR_PriceZeroCouponBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PriceZeroCouponBondSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PriceZeroCouponBondLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Sigma sits third in every CIR group, after speed of mean reversion and long-term rate. That
    ''' is the same slot Volatility fills in the Vasicek groups, so the two models keep their
    ''' arguments in the same order.
    ''' </summary>
    Friend WithEvents PramDesc_sInterestRatesCIR_PriceZeroCouponBondSigma As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PriceZeroCouponBondCurrentShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PriceZeroCouponBondTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CIR PRICES group mirrors the Vasicek PRICES group argument for argument. Cash-flow
    ''' amounts and times come first, followed by the four model arguments.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesCIR_PRICES As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PRICESInstrumentCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PRICESTimeCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PRICESSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PRICESLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PRICESSigma As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_PRICESCurrentShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CIR spot-yield group uses the same argument order as the CIR bond-price group, ending
    ''' with time to maturity.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesCIR_SpotYield As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_SpotYieldSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_SpotYieldLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_SpotYieldSigma As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_SpotYieldCurrentShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_SpotYieldTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CIR RAND group opens with the same two model arguments as the other CIR groups: speed of
    ''' mean reversion, then long-term rate.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesCIR_RAND As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_RANDSpeedOfMeanReversion As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_RANDLongTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
