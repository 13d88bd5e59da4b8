' Declares the Add-in Express descriptor fields through which the XLL module describes a set of
' actuarial worksheet functions and their arguments to Excel. Each ADXExcelFunctionDescriptor
' field describes one function as a whole. The ADXExcelParameterDescriptor fields whose names
' start with that function's name describe its arguments. The fields are declared WithEvents, so
' members of XLLModule1 can attach handlers to them with Handles clauses. As reference-type fields
' they hold Nothing until something assigns them.
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Function Descriptors"
    ''' <summary>
    ''' These argument fields share the sActuarialAnnuityCashFlows prefix and end in ForwardVector,
    ''' TableNormalLife, Age, n, PaymentEndOfYear and AnnuityGrowthRate. Like every field in this
    ''' region they are Friend, so any code in the same assembly can reach them, not only
    ''' XLLModule1.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialAnnuityCashFlowsForwardVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCashFlowsTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCashFlowsAge As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCashFlowsn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sActuarialAssuranceLiability has four argument fields after it. Their suffixes are
    ''' ForwardVector, TableNormalLife, Age and n, which match the first four suffixes of the
    ''' annuity group above.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialAssuranceLiability As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceLiabilityForwardVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceLiabilityTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceLiabilityAge As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceLiabilityn As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sActuarialAssuranceCashFlows uses exactly the same four argument suffixes as
    ''' sActuarialAssuranceLiability. Every liability argument field therefore has a counterpart
    ''' here with the same ending, which is worth checking when one of the two groups is changed.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialAssuranceCashFlows As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceCashFlowsForwardVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceCashFlowsTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceCashFlowsAge As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAssuranceCashFlowsn As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Only one argument field, Inflation, is declared for sActuarialSalaryPurchasingPowerFactor.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialSalaryPurchasingPowerFactor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryPurchasingPowerFactorInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group and the sActuarialSocialSecurityVectorGrowthForecastVector group below both start
    ''' with CurrentValueSocialSecurity and end with Inflation. They differ only in the middle
    ''' argument: here it is SocialSecurityExpectedRealGrowthConstant, and there it is
    ''' SocialSecurityExpectedRealGrowthVector.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The middle argument field here ends in Vector, where the constant-growth group above uses a
    ''' field ending in Constant.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sActuarialSalaryGrossForecastVector has ten argument fields after it. They run from Salary,
    ''' x and xRetirement, through two growth rates and three tables, to Inflation and npxd.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialSalaryGrossForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorxRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectorInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryGrossForecastVectornpxd As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sActuarialSalaryNetForecastVector repeats every argument suffix of the gross group and adds
    ''' two more, giving twelve. The additions are CurrentValueSocialSecurity and
    ''' SocialSecurityExpectedRealGrowthVector, placed between TableDisabledLife and Inflation; they
    ''' use the same names as in the vector-growth social security group.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialSalaryNetForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorxRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectorInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialSalaryNetForecastVectornpxd As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sActuarialContributionsForecastVector is the last function group in this region. It has
    ''' three argument fields, ending in cR, c and cSS.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialContributionsForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorcR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorcSS As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
