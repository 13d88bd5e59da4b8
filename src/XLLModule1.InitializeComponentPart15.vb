Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Private Sub InitializeComponentPart15()
        Me.FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector.FunctionName = "sActuarialSocialSecurityConstantGrowthForecastVector"
        Me.FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity)
        Me.FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant)
        Me.FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation)
        Me.FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector.Description = "Returns the Social Security benefit projection for years 0-130."
        Me.FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector.FunctionName = "sActuarialSocialSecurityVectorGrowthForecastVector"
        Me.FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity)
        Me.FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector)
        Me.FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.Description = "Returns the salary projection for years 0-130."
        Me.FunDesc_sActuarialSalaryGrossForecastVector.FunctionName = "sActuarialSalaryGrossForecastVector"
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorSalary)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorx)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorxRetirement)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectorInflation)
        Me.FunDesc_sActuarialSalaryGrossForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryGrossForecastVectornpxd)
        Me.FunDesc_sActuarialSalaryNetForecastVector.Description = "Returns the portion of the salary that exceeds the Social Security benefit."
        Me.FunDesc_sActuarialSalaryNetForecastVector.FunctionName = "sActuarialSalaryNetForecastVector"
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorSalary)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorx)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorxRetirement)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectorInflation)
        Me.FunDesc_sActuarialSalaryNetForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSalaryNetForecastVectornpxd)
        Me.FunDesc_sActuarialContributionsForecastVector.Description = "Returns the projected contributions of employees (column 1) and retirees (column 2) for years 0-130."
        Me.FunDesc_sActuarialContributionsForecastVector.FunctionName = "sActuarialContributionsForecastVector"
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorcR)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorc)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorcSS)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorcExpen)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorSalary)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorx)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorxR)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorg)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorgR)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorTableBecomDisab)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorTableNL)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorTableDisab)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorvalueSS)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorgSS)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorInflation)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectorcExtra)
        Me.FunDesc_sActuarialContributionsForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialContributionsForecastVectornpxd)
        Me.FunDesc_sActuarialnpxDependentForecastVector.Description = "Returns a vector with the probabilities that at least one valid dependent will survive at the end of years 0-130."
        Me.FunDesc_sActuarialnpxDependentForecastVector.FunctionName = "sActuarialnpxDependentForecastVector"
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxwedding)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxchildlimit)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxpartner)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxchild1)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxchild2)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxchild3)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxchild4)
        Me.FunDesc_sActuarialnpxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialnpxDependentForecastVectorxchild5)
        Me.FunDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVector.Description = "Converts a vector of spot interest rates to a vector of discount factors."
        Me.FunDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVector.FunctionName = "sActuarialSpotInterestRatesToDiscountFactorForecastVector"
        Me.FunDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates)
        Me.FunDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVector.Description = "Converts a vector of forward interest rates to a vector of spot interest rates."
        Me.FunDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVector.FunctionName = "sActuarialForwardInterestRatesToSpotInterestRatesForecastVector"
        Me.FunDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates)
        Me.FunDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVector.Description = "Converts a vector of spot interest rates to a vector of forward interest rates."
        Me.FunDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVector.FunctionName = "sActuarialSpotInterestRatesToForwardInterestRatesForecastVector"
        Me.FunDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates)
        Me.FunDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVector.Description = "Converts a vector of forward interest rates to a vector of discount factors."
        Me.FunDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVector.FunctionName = "sActuarialForwardInterestRatesToDiscountFactorForecastVector"
        Me.FunDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.Description = "Returns the cash flows of an end salary assurance payable at the end of the year of the person's death. First column = actuarially projected cash flows, second column = financially and actuarially discounted cash flows."
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.FunctionName = "sActuarialEndSalaryAssuranceCashFlows"
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsx)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg)
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd)
        Me.FunDesc_sActuarialCashFlows.Description = "Returns a complete report of the cash flows of a complex pension scheme. Insert function via ACTUARIAL TOOLBOX tab to recover headers."
        Me.FunDesc_sActuarialCashFlows.FunctionName = "sActuarialCashFlows"
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowscR)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsc)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowscSS)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowscExpen)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsSalary)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsx)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxR)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsg)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsgR)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsTableBecomDisab)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsTableNL)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsTableDisab)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsvalueSS)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsgSS)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsisval)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsForward)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsTableDep)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsInflation)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsPercSalNestEgg)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxwedding)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxchildlimit)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxpartner)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxchild1)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxchild2)
        Me.FunDesc_sActuarialCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsxchild3)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.Description = "Returns a complete report of the cash flows of a complex pension scheme. Insert function via ACTUARIAL TOOLBOX tab to recover headers."
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.FunctionName = "sActuarialCashFlowsMultipleDecrement"
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementcR)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementc)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementcSS)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementcExpen)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementSalary)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementx)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxR)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementg)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementgR)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementTableNL)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementgSS)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementisval)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementForward)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementTableDep)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementInflation)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxwedding)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxpartner)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxchild1)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxchild2)
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsMultipleDecrementxchild3)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.Description = "Returns a random binary matrix indicating pension situation. First column, 1 = Employee alive and healthy; second column, 1 = Retired alive and healthy; third column =  Retired disabled; forth column = person is dead with living dependents."
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.FunctionName = "sActuarialRANDqxDependentForecastVector"
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorx)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorisval)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxwedding)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxpartner)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxchild1)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxchild2)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxchild3)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxchild4)
        Me.FunDesc_sActuarialRANDqxDependentForecastVector.ParameterDescriptors.Add(PramDesc_sActuarialRANDqxDependentForecastVectorxchild5)
        Me.FunDesc_sActuarialRANDCashFlows.Description = "Returns a complete report of the random cash flows of a complex pension scheme. Insert function via ACTUARIAL TOOLBOX tab to recover headers."
        Me.FunDesc_sActuarialRANDCashFlows.FunctionName = "sActuarialRANDCashFlows"
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowscR)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsc)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowscSS)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowscExpen)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsSalary)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsx)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxR)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsg)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsgR)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsTableBecomDisab)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsTableNL)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsTableDisab)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsvalueSS)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsgSS)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsisval)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsForward)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsTableDep)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsInflation)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsPercSalNestEgg)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxwedding)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxchildlimit)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxpartner)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxchild1)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxchild2)
        Me.FunDesc_sActuarialRANDCashFlows.ParameterDescriptors.Add(PramDesc_sActuarialRANDCashFlowsxchild3)
        Me.FunDesc_sActuarialBenefitsLiability.Description = "Returns the present value of a complex pension scheme."
        Me.FunDesc_sActuarialBenefitsLiability.FunctionName = "sActuarialBenefitsLiability"
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitycR)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityc)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitycSS)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitycExpen)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitySalary)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityx)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxR)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityg)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitygR)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityTableBecomDisab)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityTableNL)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityTableDisab)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityvalueSS)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitygSS)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityisval)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityForward)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityTableDep)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityInflation)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxwedding)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxchildlimit)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxpartner)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxchild1)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxchild2)
        Me.FunDesc_sActuarialBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityxchild3)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.Description = "Returns the present value of a complex pension scheme."
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.FunctionName = "sActuarialBenefitsLiabilityMultipleDecrement"
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild2)
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild3)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.Description = "Returns the present value of an end salary assurance payable at the end of the year of the person's death."
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.FunctionName = "sActuarialEndSalaryAssuranceLiability"
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilitySalary)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityx)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityxRetirement)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthUntilRetirement)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthAfterRetirement)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityTableNormalLife)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityTableDisabledLife)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityForwardInterestRates)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityInflation)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilityPercentageOfSalaryNestEgg)
        Me.FunDesc_sActuarialEndSalaryAssuranceLiability.ParameterDescriptors.Add(PramDesc_sActuarialEndSalaryAssuranceLiabilitynpxd)
        Me.FunDesc_sActuarialRANDBenefitsLiability.Description = "Returns a random present value of a complex pension scheme."
        Me.FunDesc_sActuarialRANDBenefitsLiability.FunctionName = "sActuarialRANDBenefitsLiability"
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilitycR)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityc)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilitycSS)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilitycExpen)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilitySalary)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityx)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxR)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityg)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilitygR)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityTableBecomDisab)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityTableNL)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityTableDisab)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityvalueSS)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilitygSS)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityisval)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityForward)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityTableDep)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityInflation)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityPercSalNestEgg)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxwedding)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxchildlimit)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxpartner)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxchild1)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxchild2)
        Me.FunDesc_sActuarialRANDBenefitsLiability.ParameterDescriptors.Add(PramDesc_sActuarialRANDBenefitsLiabilityxchild3)
        Me.FunDesc_sActuarialCashFlowsVector.Description = "Extracts the actuarial projection of cash flows calculated using the function ""sActuarialCashFlows"", ""sActuarialCashFlowsMultipleDecreases"" or ""sActuarialRANDCashFlows""."
        Me.FunDesc_sActuarialCashFlowsVector.FunctionName = "sActuarialCashFlowsVector"
        Me.FunDesc_sActuarialCashFlowsVector.ParameterDescriptors.Add(PramDesc_sActuarialCashFlowsVectorCashFlow)
        Me.FunDesc_sActuarialBenefitsLiabilitiesVector.Description = "Extracts the actuarial projection financially discounted of cash flows calculated using the function ""sActuarialCashFlows"", ""sActuarialCashFlowsMultipleDecreases"" or ""sActuarialRANDCashFlows""."
        Me.FunDesc_sActuarialBenefitsLiabilitiesVector.FunctionName = "sActuarialBenefitsLiabilitiesVector"
        Me.FunDesc_sActuarialBenefitsLiabilitiesVector.ParameterDescriptors.Add(PramDesc_sActuarialBenefitsLiabilitiesVectorCashFlow)
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess.Description = "Returns a random asset price using the Geometric Browniam Motion process."
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess.FunctionName = "sRAND_GeometricBrownianMotionProcess"
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricBrownianMotionProcessLastPrice)
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricBrownianMotionProcessDrift)
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricBrownianMotionProcessVolatility)
        Me.FunDesc_sRAND_GeometricBrownianMotionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricBrownianMotionProcessdt)
        Me.FunDesc_sFIT_GeometricBrownianMotionProcess.Description = "Fits the drift and the volatility of a time series that follows a Geometric Brownian Motion process."
        Me.FunDesc_sFIT_GeometricBrownianMotionProcess.FunctionName = "sFIT_GeometricBrownianMotionProcess"
        Me.FunDesc_sFIT_GeometricBrownianMotionProcess.ParameterDescriptors.Add(PramDesc_sFIT_GeometricBrownianMotionProcessPriceSeries)
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.Description = "Returns a random asset price using the Arithmetic Mean Reversion process."
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.FunctionName = "sRAND_ArithmeticMeanReversionProcess"
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_ArithmeticMeanReversionProcessLastPrice)
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_ArithmeticMeanReversionProcessLongRunAverage)
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_ArithmeticMeanReversionProcessMeanReversionRate)
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_ArithmeticMeanReversionProcessVolatility)
        Me.FunDesc_sRAND_ArithmeticMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_ArithmeticMeanReversionProcessdt)
        Me.FunDesc_sFIT_ArithmeticMeanReversionProcess.Description = "Fits the expected long run rate, mean reversion rate and the volatility of a time series that follows a Arithmetic Mean Reversion process."
        Me.FunDesc_sFIT_ArithmeticMeanReversionProcess.FunctionName = "sFIT_ArithmeticMeanReversionProcess"
        Me.FunDesc_sFIT_ArithmeticMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sFIT_ArithmeticMeanReversionProcessPriceSeries)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.Description = "Returns a random asset price using the Geometric Mean Reversion process."
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.FunctionName = "sRAND_GeometricMeanReversionProcess"
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricMeanReversionProcessLastPrice)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricMeanReversionProcessLongRunAverage)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricMeanReversionProcessMeanReversionRate)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricMeanReversionProcessReturnsStandardDeviation)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricMeanReversionProcessdt)
        Me.FunDesc_sRAND_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricMeanReversionProcessErrorStandardDeviation)
        Me.FunDesc_sFIT_GeometricMeanReversionProcess.Description = "Fits the expected long run rate, mean reversion rate, returns standard deviation and errors standard deviation of a time series that follows a Geometric Mean Reversion process."
        Me.FunDesc_sFIT_GeometricMeanReversionProcess.FunctionName = "sFIT_GeometricMeanReversionProcess"
        Me.FunDesc_sFIT_GeometricMeanReversionProcess.ParameterDescriptors.Add(PramDesc_sFIT_GeometricMeanReversionProcessPriceSeries)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.Description = "Returns a random asset price using the Geometric Curve Reversion process."
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.FunctionName = "sRAND_GeometricCurveReversionProcess"
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessLastPrice)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessLongRunAverage)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessMeanReversionRate)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessReturnsStandardDeviation)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessdt)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessErrorStandardDeviation)
        Me.FunDesc_sRAND_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sRAND_GeometricCurveReversionProcessCurvePoint)
        Me.FunDesc_sFIT_GeometricCurveReversionProcess.Description = "Fits the expected long run rate, mean reversion rate, returns standard deviation and errors standard deviation of a time series that follows a Geometric Curve Reversion process."
        Me.FunDesc_sFIT_GeometricCurveReversionProcess.FunctionName = "sFIT_GeometricCurveReversionProcess"
        Me.FunDesc_sFIT_GeometricCurveReversionProcess.ParameterDescriptors.Add(PramDesc_sFIT_GeometricCurveReversionProcessPriceSeries)
        Me.FunDesc_sMultipleLinearRegression_Model.Description = "Returns a table with the multiple linear regression model."
        Me.FunDesc_sMultipleLinearRegression_Model.FunctionName = "sMultipleLinearRegression_Model"
        Me.FunDesc_sMultipleLinearRegression_Model.ParameterDescriptors.Add(PramDesc_sMultipleLinearRegression_ModelTimeSeries)
        Me.FunDesc_sMultipleLinearRegression_Model.ParameterDescriptors.Add(PramDesc_sMultipleLinearRegression_ModelVariablesNames)
        Me.FunDesc_sMultipleLinearRegression_Predicted.Description = "Returns the predicted values of the multiple linear regression model."
        Me.FunDesc_sMultipleLinearRegression_Predicted.FunctionName = "sMultipleLinearRegression_Predicted"
        Me.FunDesc_sMultipleLinearRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMultipleLinearRegression_PredictedTimeSeries)
        Me.FunDesc_sMultipleLinearRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMultipleLinearRegression_PredictedRegressorsOutOfSample)
        Me.FunDesc_sLogisticRegression_Model.Description = "Returns a table with the logistic regression model."
        Me.FunDesc_sLogisticRegression_Model.FunctionName = "sLogisticRegression_Model"
        Me.FunDesc_sLogisticRegression_Model.ParameterDescriptors.Add(PramDesc_sLogisticRegression_ModelTimeSeries)
        Me.FunDesc_sLogisticRegression_Model.ParameterDescriptors.Add(PramDesc_sLogisticRegression_ModelVariablesNames)
        Me.FunDesc_sLogisticRegression_Predicted.Description = "Returns the predicted values of the logistic regression model."
        Me.FunDesc_sLogisticRegression_Predicted.FunctionName = "sLogisticRegression_Predicted"
        Me.FunDesc_sLogisticRegression_Predicted.ParameterDescriptors.Add(PramDesc_sLogisticRegression_PredictedTimeSeries)
        Me.FunDesc_sLogisticRegression_Predicted.ParameterDescriptors.Add(PramDesc_sLogisticRegression_PredictedRegressorsOutOfSample)
        Me.FunDesc_sTimeSeriesFrequency.Description = "Returns the frequency of the time series."
        Me.FunDesc_sTimeSeriesFrequency.FunctionName = "sTimeSeriesFrequency"
        Me.FunDesc_sTimeSeriesFrequency.ParameterDescriptors.Add(PramDesc_sTimeSeriesFrequencyTimeStamp)
        Me.FunDesc_sTimeSeriesTransform.Description = "Transform a time series using a transformation string."
        Me.FunDesc_sTimeSeriesTransform.FunctionName = "sTimeSeriesTransform"
        Me.FunDesc_sTimeSeriesTransform.ParameterDescriptors.Add(PramDesc_sTimeSeriesTransformTimeSeries)
        Me.FunDesc_sTimeSeriesTransform.ParameterDescriptors.Add(PramDesc_sTimeSeriesTransformTransformationString)
        Me.FunDesc_sTimeSeriesAutocorrelationFunction.Description = "Returns the time series autocorrelation function."
        Me.FunDesc_sTimeSeriesAutocorrelationFunction.FunctionName = "sTimeSeriesAutocorrelationFunction"
        Me.FunDesc_sTimeSeriesAutocorrelationFunction.ParameterDescriptors.Add(PramDesc_sTimeSeriesAutocorrelationFunctionTimeSeries)
        Me.FunDesc_sTimeSeriesAutocorrelationFunction.ParameterDescriptors.Add(PramDesc_sTimeSeriesAutocorrelationFunctionOrder)
        Me.FunDesc_sTimeSeriesPartialAutocorrelationFunction.Description = "Returns the time series partial correlation function."
        Me.FunDesc_sTimeSeriesPartialAutocorrelationFunction.FunctionName = "sTimeSeriesPartialAutocorrelationFunction"
        Me.FunDesc_sTimeSeriesPartialAutocorrelationFunction.ParameterDescriptors.Add(PramDesc_sTimeSeriesPartialAutocorrelationFunctionTimeSeries)
        Me.FunDesc_sTimeSeriesPartialAutocorrelationFunction.ParameterDescriptors.Add(PramDesc_sTimeSeriesPartialAutocorrelationFunctionOrder)
        Me.FunDesc_sTimeSeriesCorrelogram.Description = "Returns the time series correlogram."
        Me.FunDesc_sTimeSeriesCorrelogram.FunctionName = "sTimeSeriesCorrelogram"
        Me.FunDesc_sTimeSeriesCorrelogram.ParameterDescriptors.Add(PramDesc_sTimeSeriesCorrelogramTimeSeries)
        Me.FunDesc_sTimeSeriesCorrelogram.ParameterDescriptors.Add(PramDesc_sTimeSeriesCorrelogramOrder)
        Me.FunDesc_sReplaceAnyMissingValueToDefaultMissingValue.Description = "Replaces any missing value valid character in time series by the default missing value character."
        Me.FunDesc_sReplaceAnyMissingValueToDefaultMissingValue.FunctionName = "sReplaceAnyMissingValueToDefaultMissingValue"
        Me.FunDesc_sReplaceAnyMissingValueToDefaultMissingValue.ParameterDescriptors.Add(PramDesc_sReplaceAnyMissingValueToDefaultMissingValuearg)
        Me.FunDesc_sTimeSeriesExcludeHeader.Description = "Excludes the header of a time series matrix. "
        Me.FunDesc_sTimeSeriesExcludeHeader.FunctionName = "sTimeSeriesExcludeHeader"
        Me.FunDesc_sTimeSeriesExcludeHeader.ParameterDescriptors.Add(PramDesc_sTimeSeriesExcludeHeaderTimeSeries)
        Me.FunDesc_sTimeSeriesGetHeader.Description = "Returns the header of a time series matrix."
        Me.FunDesc_sTimeSeriesGetHeader.FunctionName = "sTimeSeriesGetHeader"
        Me.FunDesc_sTimeSeriesGetHeader.ParameterDescriptors.Add(PramDesc_sTimeSeriesGetHeaderTimeSeries)
        Me.FunDesc_sTimeSeriesGetTimeStamp.Description = "Returns the time stamp of a time series matrix."
        Me.FunDesc_sTimeSeriesGetTimeStamp.FunctionName = "sTimeSeriesGetTimeStamp"
        Me.FunDesc_sTimeSeriesGetTimeStamp.ParameterDescriptors.Add(PramDesc_sTimeSeriesGetTimeStampTimeSeries)
        Me.FunDesc_sTimeSeriesGetTimeStamp.ParameterDescriptors.Add(PramDesc_sTimeSeriesGetTimeStampFirstRowIsHeader)
        Me.FunDesc_sTimeSeriesExcludeTimeStamp.Description = "Excludes the time stamp of a time series matrix."
        Me.FunDesc_sTimeSeriesExcludeTimeStamp.FunctionName = "sTimeSeriesExcludeTimeStamp"
        Me.FunDesc_sTimeSeriesExcludeTimeStamp.ParameterDescriptors.Add(PramDesc_sTimeSeriesExcludeTimeStampTimeSeries)
        Me.FunDesc_sTimeSeriesIncludeHeader.Description = "Includes the header in a time series matrix."
        Me.FunDesc_sTimeSeriesIncludeHeader.FunctionName = "sTimeSeriesIncludeHeader"
        Me.FunDesc_sTimeSeriesIncludeHeader.ParameterDescriptors.Add(PramDesc_sTimeSeriesIncludeHeaderTimeSeriesWithoutHeader)
        Me.FunDesc_sTimeSeriesIncludeHeader.ParameterDescriptors.Add(PramDesc_sTimeSeriesIncludeHeaderheader)
        Me.FunDesc_sTimeSeriesMissingValuesOmit.Description = "Excludes the rows of a time series matrix that contains missing values."
        Me.FunDesc_sTimeSeriesMissingValuesOmit.FunctionName = "sTimeSeriesMissingValuesOmit"
        Me.FunDesc_sTimeSeriesMissingValuesOmit.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesOmitTimeSeries)
        Me.FunDesc_sTimeSeriesMissingValuesOmit.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesOmitFirstRowIsHeader)
        Me.FunDesc_sTimeSeriesMissingValuesRepeatLastValue.Description = "Replaces the missing values of a time series matrix by the last value available."
        Me.FunDesc_sTimeSeriesMissingValuesRepeatLastValue.FunctionName = "sTimeSeriesMissingValuesRepeatLastValue"
        Me.FunDesc_sTimeSeriesMissingValuesRepeatLastValue.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesRepeatLastValueTimeSeries)
        Me.FunDesc_sTimeSeriesMissingValuesRepeatLastValue.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesRepeatLastValueFirstRowIsHeader)
        Me.FunDesc_sTimeSeriesMissingValuesReplaceWithValue.Description = "Replaces the missing values of a time series matrix by the specified value."
        Me.FunDesc_sTimeSeriesMissingValuesReplaceWithValue.FunctionName = "sTimeSeriesMissingValuesReplaceWithValue"
        Me.FunDesc_sTimeSeriesMissingValuesReplaceWithValue.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesReplaceWithValueTimeSeries)
        Me.FunDesc_sTimeSeriesMissingValuesReplaceWithValue.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesReplaceWithValueFirstRowIsHeader)
        Me.FunDesc_sTimeSeriesMissingValuesReplaceWithValue.ParameterDescriptors.Add(PramDesc_sTimeSeriesMissingValuesReplaceWithValueValueForMissingValues)
        Me.FunDesc_sTimeSeriesReturnsFromPrices.Description = "Converts a series of prices to a series of returns."
        Me.FunDesc_sTimeSeriesReturnsFromPrices.FunctionName = "sTimeSeriesReturnsFromPrices"
        Me.FunDesc_sTimeSeriesReturnsFromPrices.ParameterDescriptors.Add(PramDesc_sTimeSeriesReturnsFromPricesTimeSeries)
        Me.FunDesc_sTimeSeriesReturnsFromPrices.ParameterDescriptors.Add(PramDesc_sTimeSeriesReturnsFromPricesFirstRowIsHeader)
        Me.FunDesc_sTimeSeriesReturnsFromPrices.ParameterDescriptors.Add(PramDesc_sTimeSeriesReturnsFromPricesFirstColumnIsTimeStamp)
        Me.FunDesc_sTimeSeriesReturnsFromPrices.ParameterDescriptors.Add(PramDesc_sTimeSeriesReturnsFromPricesContinuousOrSimple)
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Predicted.Description = "Returns the predicted values of a time series forecasted using the linear time tendency model."
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Predicted.FunctionName = "sTimeSeriesLinearTimeTendency_Predicted"
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesLinearTimeTendency_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesLinearTimeTendency_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Model.Description = "Returns the parameters of the quadratic time tendency forecast model."
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Model.FunctionName = "sTimeSeriesQuadraticTimeTendency_Model"
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Model.ParameterDescriptors.Add(PramDesc_sTimeSeriesQuadraticTimeTendency_ModelTimeSeries)
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Model.ParameterDescriptors.Add(PramDesc_sTimeSeriesQuadraticTimeTendency_ModelForecastPeriods)
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Predicted.Description = "Returns the predicted values of a time series forecasted using the quadratic time tendency model."
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Predicted.FunctionName = "sTimeSeriesQuadraticTimeTendency_Predicted"
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesQuadraticTimeTendency_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Model.Description = "Returns the parameters of the cubic time tendency forecast model."
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Model.FunctionName = "sTimeSeriesCubicTimeTendency_Model"
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Model.ParameterDescriptors.Add(PramDesc_sTimeSeriesCubicTimeTendency_ModelTimeSeries)
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Model.ParameterDescriptors.Add(PramDesc_sTimeSeriesCubicTimeTendency_ModelForecastPeriods)
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Predicted.Description = "Returns the predicted values of a time series forecasted using the cubic time tendency model."
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Predicted.FunctionName = "sTimeSeriesCubicTimeTendency_Predicted"
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesCubicTimeTendency_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesCubicTimeTendency_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesCubicTimeTendency_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Model.Description = "Returns the parameters of the linear time tendency forecast model."
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Model.FunctionName = "sTimeSeriesLinearTimeTendency_Model"
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Model.ParameterDescriptors.Add(PramDesc_sTimeSeriesLinearTimeTendency_ModelTimeSeries)
        Me.FunDesc_sTimeSeriesLinearTimeTendency_Model.ParameterDescriptors.Add(PramDesc_sTimeSeriesLinearTimeTendency_ModelForecastPeriods)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.Description = "Returns the predicted values of a time series forecasted using the Multiplicative Holt-Winters model."
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.FunctionName = "sTimeSeriesHoltWintersMultiplicative_Predicted"
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedTimeSeries)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedAlpha)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedBeta)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedGamma)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedSeasonalCycle)
        Me.FunDesc_sTimeSeriesHoltWintersMultiplicative_Predicted.ParameterDescriptors.Add(PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedForecastPeriods)
        Me.FunDesc_sTimeSeriesHoltWintersAdditive_Predicted.Description = "Returns the predicted values of a time series forecasted using the Additive Holt-Winters model."
    End Sub

End Class
