' Declares the Add-in Express descriptor fields for a set of interest-rate worksheet functions.
' Each function has one function-descriptor field and parameter-descriptor fields that share its
' name prefix. The parameter fields follow the argument list that each name suggests. Every field
' is a Friend WithEvents reference with no initializer, so it reads Nothing until it is assigned.
' Because the fields are WithEvents, methods of this partial class can attach to their events with
' Handles clauses.
Option Explicit On

Imports AddinExpress.MSO
Imports FM = SAFE.FinancialMath
Imports H = SAFE.Heston
Imports INTR = SAFE.InterestRates
Imports GF = SAFE.GeneralFunctions
Imports LIN = SAFE.Linear
Imports OptMaths = SAFE.OptionsMaths
Imports OptStrat = SAFE.OptionsStrategies
Imports ST = SAFE.SafeTypes
Imports gCursor
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports N = SAFE.Numerics
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "AddinExpressXLLs"
    ''' <summary>
    ''' These four parameter descriptors share the CIR_RAND prefix: sigma, last short-term rate,
    ''' time interval and a uniform random input. Renaming any of them also means renaming every
    ''' Handles clause or reference that uses the field name, because WithEvents binding is done by
    ''' field name.
    ''' </summary>
    Friend WithEvents PramDesc_sInterestRatesCIR_RANDSigma As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_RANDLastShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_RANDTimeInterval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_RANDUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for CIR_FIT. Its two parameter fields below take a historical short-term
    ''' rate series and the time interval between observations.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesCIR_FIT As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_FITHistoricalShortTermInterestRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesCIR_FITTimeInterval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for Svensson_SpotYield. It is followed by seven parameters: time to
    ''' maturity, beta0 to beta3, tau1 and tau2. Keep the parameter fields in step with the
    ''' function's argument order when adding or removing one.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesSvensson_SpotYield As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldbeta0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldbeta1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldbeta2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldbeta3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldtau1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_SpotYieldtau2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for Svensson_PriceZeroCouponBond. It takes the same seven-argument shape
    ''' as Svensson_SpotYield, with time to maturity first and then beta0 to beta3, tau1 and tau2.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesSvensson_PriceZeroCouponBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for Svensson_PRICES. It takes instrument cash flows and their times,
    ''' then the six curve parameters beta0 to beta3, tau1 and tau2, for eight parameter fields in
    ''' all.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesSvensson_PRICES As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICESInstrumentCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICESTimeCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICESbeta0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICESbeta1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICESbeta2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICESbeta3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICEStau1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_PRICEStau2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for Svensson_FIT. It takes three range-style inputs: instrument prices,
    ''' instrument cash flows and cash-flow times. No curve parameters are passed in.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesSvensson_FIT As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_FITInstrumentPrices As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_FITInstrumentCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesSvensson_FITTimeCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for NelsonSiegel_SpotYield. It has five parameters: time to maturity,
    ''' beta0 to beta2 and a single tau, where the Svensson form above uses beta3 and two taus.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesNelsonSiegel_SpotYield As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_SpotYieldTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_SpotYieldtau As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for NelsonSiegel_PriceZeroCouponBond. It uses the same five-argument
    ''' layout as NelsonSiegel_SpotYield.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondtau As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for NelsonSiegel_PRICES, with cash flows and cash-flow times first and
    ''' then the beta parameters. Reassigning any of these WithEvents fields detaches Handles-bound
    ''' handlers from the old descriptor and attaches them to the new one.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesNelsonSiegel_PRICES As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PRICESInstrumentCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PRICESTimeCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PRICESbeta0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PRICESbeta1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesNelsonSiegel_PRICESbeta2 As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
End Class
