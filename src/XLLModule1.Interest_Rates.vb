' Declares the Add-in Express descriptor objects for a set of interest-rate worksheet functions in
' an XLL add-in module derived from ADXXLLModule. Each of the fourteen ADXExcelFunctionDescriptor
' fields describes one worksheet function. The ADXExcelParameterDescriptor fields declared right
' after it, sharing its name stem, describe that function's arguments. The fields are only
' declared here and hold Nothing until something assigns them. Because they are WithEvents,
' handlers in this class can attach through Handles clauses, and assigning a new object to a field
' moves those handlers to it.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' First group: three parameter descriptors follow, for a time to maturity, a bootstrapped
    ''' forward yield vector and a tenor vector. WithEvents fields are bound by name, so renaming
    ''' any field here means changing every reference and Handles clause that names it.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesFlatForward_PriceZeroCouponBond As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTimeToMaturity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondBootstrappedForwardYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Four parameter descriptors follow, the most of any group in this file. The last two reuse
    ''' the bootstrapped forward yield vector and tenor vector stems from the group above, ahead of
    ''' two cash-flow parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesFlatForward_PRICES As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PRICESInstrumentCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PRICESTimeCashFlows As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PRICESBootstrappedForwardYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesFlatForward_PRICESTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' From here the conversion groups mostly share one shape of three descriptors: an input
    ''' vector, a tenor vector and a ContinuousCompoundedReturns parameter. The groups that break
    ''' this shape are marked where they appear.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_ForwardToSpot As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToSpotForwardYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToSpotTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToSpotContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Same three-descriptor shape as the group above, with the input vector named for spot yields
    ''' instead of forward yields.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_SpotToForward As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToForwardSpotYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToForwardTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToForwardContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Three descriptors, the forward yield vector again paired with a tenor vector and a
    ''' ContinuousCompoundedReturns parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_ForwardToDiscountFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToDiscountFactorForwardYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToDiscountFactorTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToDiscountFactorContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sInterestRatesConvert_SpotToDiscountFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToDiscountFactorSpotYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToDiscountFactorTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToDiscountFactorContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Three descriptors; here the input vector holds discount factors, still paired with a tenor
    ''' vector and a ContinuousCompoundedReturns parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_DiscountFactorToSpot As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToSpotDiscountFactorsVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToSpotTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToSpotContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sInterestRatesConvert_DiscountFactorToForward As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToForwardDiscountFactorsVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToForwardTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToForwardContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Breaks the usual shape: a single parameter descriptor follows, for the discount factors
    ''' vector, with no tenor or ContinuousCompoundedReturns descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactorDiscountFactorsVector As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Mirrors the group above with a single parameter descriptor, this time for the accumulation
    ''' factors vector.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactorAccumulationFactorsVector As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Back to three descriptors: a spot yield vector, a tenor vector and a
    ''' ContinuousCompoundedReturns parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_SpotToAccumulationFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToAccumulationFactorSpotYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToAccumulationFactorTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_SpotToAccumulationFactorContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sInterestRatesConvert_ForwardToAccumulationFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorForwardYieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Three descriptors, the same shape as the DiscountFactorToSpot group but with an accumulation
    ''' factors vector as input.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_AccumulationFactorToSpot As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToSpotAccumulationFactorsVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToSpotTenorVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToSpotContinuousCompoundedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Last group in the file: a single parameter descriptor follows, for the accumulation factors
    ''' vector, unlike the three-descriptor DiscountFactorToForward group.
    ''' </summary>
    Friend WithEvents FunDesc_sInterestRatesConvert_AccumulationFactorToForward As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sInterestRatesConvert_AccumulationFactorToForwardAccumulationFactorsVector As AddinExpress.MSO.ADXExcelParameterDescriptor

End Class
