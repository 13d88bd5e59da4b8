Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting

Imports ViewModel

Imports System.Windows.Media
Imports Newtonsoft.Json

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    Private Sub InitializeComponentPart21()


        PramDesc_sCDF_Hypergeometricnumber_of_samples_drawn.Description = "Number of samples drawn."

        PramDesc_sCDF_Hypergeometricsize_of_population.Description = "Size of population."

        PramDesc_sINV_Hypergeometricprobability.Description = "Probability."

        PramDesc_sINV_Hypergeometricnumber_of_target_itens.Description = "Number of target itens."

        PramDesc_sINV_Hypergeometricnumber_of_samples_drawn.Description = "Number of samples drawn."

        PramDesc_sINV_Hypergeometricsize_of_population.Description = "Size of population."

        PramDesc_sRAND_Hypergeometricnumber_of_target_itens.Description = "Number of target itens."

        PramDesc_sRAND_Hypergeometricnumber_of_samples_drawn.Description = "Number of samples drawn."

        PramDesc_sRAND_Hypergeometricsize_of_population.Description = "Size of population."

        PramDesc_sRAND_HypergeometricUniformRandom.Description = "Optional. Uniform random number (default = automatic)."

        PramDesc_sLOGLIK_Hypergeometricdata.Description = "Data vector."

        PramDesc_sLOGLIK_Hypergeometricnumber_of_target_itens.Description = "Number of target itens."

        PramDesc_sLOGLIK_Hypergeometricnumber_of_samples_drawn.Description = "Number of samples drawn."

        PramDesc_sLOGLIK_Hypergeometricsize_of_population.Description = "Size of population."

        PramDesc_sPDF_Geometricx.Description = "Value."

        PramDesc_sPDF_GeometricprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sCDF_Geometricx.Description = "Value."

        PramDesc_sCDF_GeometricprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sINV_Geometricprobability.Description = "Probability."

        PramDesc_sINV_GeometricprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sRAND_GeometricprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sRAND_GeometricUniformRandom.Description = "Optional. Uniform random number (default = automatic)."

        PramDesc_sLOGLIK_Geometricdata.Description = "Data vector."

        PramDesc_sLOGLIK_GeometricprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sFIT_Geometricdata.Description = "Data vector."

        PramDesc_sPDF_Logarithmicx.Description = "Value."

        PramDesc_sPDF_LogarithmicprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sCDF_Logarithmicx.Description = "Value."

        PramDesc_sCDF_LogarithmicprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sINV_Logarithmicprobability.Description = "Probability."

        PramDesc_sINV_LogarithmicprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sRAND_LogarithmicprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sRAND_LogarithmicUniformRandom.Description = "Optional. Uniform random number (default = automatic)."

        PramDesc_sLOGLIK_Logarithmicdata.Description = "Data vector."

        PramDesc_sLOGLIK_LogarithmicprobabilityOfSuccess.Description = "Probability of success."

        PramDesc_sFIT_Logarithmicdata.Description = "Data vector."

        PramDesc_sRAND_MultivariateNormalMeanVector.Description = "Mean vector."

        PramDesc_sRAND_MultivariateNormalCovarianceMatrix.Description = "Covariance matrix."

        PramDesc_sRAND_MultivariateNormalSampleSize.Description = "Sample size."

        PramDesc_sRankDistributionsdata.Description = "Data vector."

        PramDesc_sRankDistributionsListOfDistributionsToTest.Description = "Vector with distributions names."

        PramDesc_sCounterCounterNumber.Description = "Optional. Number from 1 to 100 to identify counter (default = 1)."

        PramDesc_sCounterCounterInicialValue.Description = "Optional. Initial counter number (default = 1)."

        PramDesc_sCounterLoopCounterAfterNumber.Description = "Optional. Maximum counter number before looping  (default = infinity)."

        PramDesc_sCounterIncrement.Description = "Optional. Increment value (default = 1)."

        PramDesc_sLagTarget.Description = "Target range."

        PramDesc_sLagLagNumber.Description = "Optional. Number from 1 to 100 to identify lag (default = 1)."

        PramDesc_sActuarialTableValuesTableNumberOrNameOrRange.Description = "Table number, name or range. "

        PramDesc_sActuarialTableNamen.Description = "Table number."

        PramDesc_sActuarialqxVectorTableNumberOrNameOrRange.Description = "Table number, name or range. "

        PramDesc_sActuarialqxValueTableNumberOrNameOrRange.Description = "Table number, name or range. "

        PramDesc_sActuarialqxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialpxValueTableNumberOrNameOrRange.Description = "Table number, name or range. "

        PramDesc_sActuarialpxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialpxVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialnpxValuen.Description = "Number of years."

        PramDesc_sActuarialnpxValueTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialnpxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialnpxVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialqxnpxVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialqxnpxVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialexValueTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialexValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialOmegaValueTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuariallxVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuariallxVectorInitialPopulation.Description = "Optional. Initial population (default = 1000000)."

        PramDesc_sActuariallxValueTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuariallxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuariallxValueInitialPopulation.Description = "Optional. Initial population (default = 1000000)."

        PramDesc_sActuarialdxVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialdxVectorInitialPopulation.Description = "Optional. Initial population (default = 1000000)."

        PramDesc_sActuarialdxValueTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialdxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialdxValueInitialPopulation.Description = "Optional. Initial population (default = 1000000)."

        PramDesc_sActuarialTableTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialTableInitialPopulation.Description = "Optional. Initial population (default = 1000000)."

        PramDesc_sActuarialRANDqxVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialRANDqxVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialRANDqxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialRANDqxVectorPopulationPopulation.Description = "Population."

        PramDesc_sActuarialRANDqxVectorPopulationx.Description = "Age from 0 to 130."

        PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialRAND3qxVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialRAND3qxVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialRAND3qxVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialRAND3qxVectorisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialRAND3qxValueTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialRAND3qxValueTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialRAND3qxValuex.Description = "Age from 0 to 130."

        PramDesc_sActuarialRAND3qxValueisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialRAND3qxVectorPopulationPopulation.Description = "Population."

        PramDesc_sActuarialRAND3qxVectorPopulationx.Description = "Age from 0 to 130."

        PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange.Description = "Life table number, name or range."

        PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange.Description = "Scale table number, name or range."

        PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable.Description = "Number of years since the table publication."

        PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange.Description = "Life table number, name or range."

        PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber.Description = "Initial scale table number, name or range."

        PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber.Description = "Final scale table number, name or range."

        PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange.Description = "Life table number, name or range."

        PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange.Description = "Scale table number, name or range."

        PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable.Description = "Number of years since the table publication."

        PramDesc_sActuarialGenerationalTableqxVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange.Description = "Life table number, name or range."

        PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber.Description = "Initial scale table number, name or range."

        PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber.Description = "Final scale table number, name or range."

        PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable.Description = "Number of years since the table publication."

        PramDesc_sActuarialGenerational2dTableqxVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialnpxnpixVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialnpxnpixVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialnpxnpixVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxnpixVectorisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialTableMultipleDecrementTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialTableMultipleDecrementTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialTableMultipleDecrementx.Description = "Age from 0 to 130."

        PramDesc_sActuarialTableMultipleDecrementInitialPopulation.Description = "Optional. Initial population (default = 1000000)."

        PramDesc_sActuarialFlatRateVectorrate.Description = "Rate."

        PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialnpxnpixVectorMultipleDecrementx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialnqxnqixVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialnqxnqixVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialnqxnqixVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnqxnqixVectorisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialnpxForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange.Description = "Table number, name or range."

        PramDesc_sActuarialqxnpxForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialnpxnpixForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxnpixForecastVectorisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialdummyForecastVectorxnow.Description = "Current age of the person."

        PramDesc_sActuarialdummyForecastVectorxevent.Description = "The person's age at the time of the event."

        PramDesc_sActuarialdummyForecastVectorbegin.Description = "Use 1 for the series starting at 1 or 0 for the series starting at 0."

        PramDesc_sActuarialdummyVectorxevent.Description = "Current age of the person."

        PramDesc_sActuarialdummyVectorbegin.Description = "The person's age at the time of the event."

        PramDesc_sActuarialxForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialvalueForecastVectorxnow.Description = "Current age of the person."

        PramDesc_sActuarialvalueForecastVectorxevent.Description = "The person's age at the time of the event."

        PramDesc_sActuarialvalueForecastVectorvalue.Description = "Value."

        PramDesc_sActuarialAccruedinterestForecastVectoryieldVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAnnuityCertainPresentValueForwardVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAnnuityCertainPresentValuen.Description = "Number of years."

        PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear.Description = "Optional. Payments at the end of each year (default = TRUE)."

        PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate.Description = "Optional. Annuity growth rate by year (default = 0)."

        PramDesc_sActuarialAnnuityCertainFutureValueForwardVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAnnuityCertainFutureValuen.Description = "Number of years."

        PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear.Description = "Optional. Payments at the end of each year (default = TRUE)."

        PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate.Description = "Optional. Annuity growth rate by year (default = 0)."

        PramDesc_sActuarialAnnuityLiabilityForwardVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAnnuityLiabilityTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialAnnuityLiabilityAge.Description = "Current age of the person."

        PramDesc_sActuarialAnnuityLiabilityn.Description = "Number of years."

        PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear.Description = "Optional. Payments at the end of each year (default = TRUE)."

        PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate.Description = "Optional. Annuity growth rate by year (default = 0)."

        PramDesc_sActuarialAnnuityCashFlowsForwardVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAnnuityCashFlowsTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialAnnuityCashFlowsAge.Description = "Current age of the person."

        PramDesc_sActuarialAnnuityCashFlowsn.Description = "Number of years."

        PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear.Description = "Optional. Payments at the end of each year (default = TRUE)."

        PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate.Description = "Optional. Annuity growth rate by year (default = 0)."

        PramDesc_sActuarialAssuranceLiabilityForwardVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAssuranceLiabilityTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialAssuranceLiabilityAge.Description = "Current age of the person."

        PramDesc_sActuarialAssuranceLiabilityn.Description = "Number of years."

        PramDesc_sActuarialAssuranceCashFlowsForwardVector.Description = "Vector with the forward interest rates."

        PramDesc_sActuarialAssuranceCashFlowsTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialAssuranceCashFlowsAge.Description = "Current age of the person."

        PramDesc_sActuarialAssuranceCashFlowsn.Description = "Number of years."

        PramDesc_sActuarialSalaryPurchasingPowerFactorInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector.Description = "Expected real growth rates of Social Security benefit for years 0-130."

        PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialSalaryGrossForecastVectorSalary.Description = "Current annual salary."

        PramDesc_sActuarialSalaryGrossForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialSalaryGrossForecastVectorxRetirement.Description = "Age at retirement."

        PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement.Description = "Salary growth until retirement."

        PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement.Description = "Salary growth after retirement."

        PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialSalaryGrossForecastVectorInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialSalaryGrossForecastVectornpxd.Description = "Optional. Vector with dependents survivorship probabilities (default = no dependents)."

        PramDesc_sActuarialSalaryNetForecastVectorSalary.Description = "Current annual salary."

        PramDesc_sActuarialSalaryNetForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialSalaryNetForecastVectorxRetirement.Description = "Age at retirement."

        PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement.Description = "Salary growth until retirement."

        PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement.Description = "Salary growth after retirement."

        PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector.Description = "Expected real growth rates of Social Security benefit for years 0-130."

        PramDesc_sActuarialSalaryNetForecastVectorInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialSalaryNetForecastVectornpxd.Description = "Optional. Vector with dependents survivorship probabilities (default = no dependents)."

        PramDesc_sActuarialContributionsForecastVectorcR.Description = "Retired contribution rate."

        PramDesc_sActuarialContributionsForecastVectorc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialContributionsForecastVectorcSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialContributionsForecastVectorcExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialContributionsForecastVectorSalary.Description = "Current annual salary."

        PramDesc_sActuarialContributionsForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialContributionsForecastVectorxR.Description = "Age at retirement."

        PramDesc_sActuarialContributionsForecastVectorg.Description = "Salary growth until retirement."

        PramDesc_sActuarialContributionsForecastVectorgR.Description = "Salary growth after retirement."

        PramDesc_sActuarialContributionsForecastVectorTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialContributionsForecastVectorTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialContributionsForecastVectorTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialContributionsForecastVectorvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialContributionsForecastVectorgSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialContributionsForecastVectorInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialContributionsForecastVectorcExtra.Description = "Optional. Extra worker contribution (default = zero)."

        PramDesc_sActuarialContributionsForecastVectornpxd.Description = "Optional. Vector with dependents survivorship probabilities (default = no dependents)."

        PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialnpxDependentForecastVectorxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialnpxDependentForecastVectorxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialnpxDependentForecastVectorxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialnpxDependentForecastVectorxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialnpxDependentForecastVectorxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialnpxDependentForecastVectorxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialnpxDependentForecastVectorxchild4.Description = "Optional. Fourth child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialnpxDependentForecastVectorxchild5.Description = "Optional. Fifth child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates.Description = "Spot interest rates."

        PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates.Description = "Forward interest rates."

        PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates.Description = "Spot interest rates."

        PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates.Description = "Forward interest rates."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary.Description = "Current annual salary."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsx.Description = "Age from 0 to 130."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement.Description = "Age at retirement."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement.Description = "Salary growth until retirement."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement.Description = "Salary growth after retirement."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates.Description = "Forward interest rates."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd.Description = "Optional. Vector with dependents survivorship probabilities (default = no dependents)."

        PramDesc_sActuarialCashFlowscR.Description = "Retired contribution rate."

        PramDesc_sActuarialCashFlowsc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialCashFlowscSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialCashFlowscExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialCashFlowsSalary.Description = "Current annual salary."

        PramDesc_sActuarialCashFlowsx.Description = "Age from 0 to 130."

        PramDesc_sActuarialCashFlowsxR.Description = "Age at retirement."

        PramDesc_sActuarialCashFlowsg.Description = "Salary growth until retirement."

        PramDesc_sActuarialCashFlowsgR.Description = "Salary growth after retirement."

        PramDesc_sActuarialCashFlowsTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialCashFlowsTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialCashFlowsTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialCashFlowsvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialCashFlowsgSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialCashFlowsisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialCashFlowsForward.Description = "Forward interest rates."

        PramDesc_sActuarialCashFlowsTableDep.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialCashFlowsInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialCashFlowsPercSalNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialCashFlowsxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialCashFlowsxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialCashFlowsxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialCashFlowsxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialCashFlowsxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialCashFlowsxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialCashFlowsMultipleDecrementcR.Description = "Retired contribution rate."

        PramDesc_sActuarialCashFlowsMultipleDecrementc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialCashFlowsMultipleDecrementcSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialCashFlowsMultipleDecrementcExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialCashFlowsMultipleDecrementSalary.Description = "Current annual salary."

        PramDesc_sActuarialCashFlowsMultipleDecrementx.Description = "Age from 0 to 130."

        PramDesc_sActuarialCashFlowsMultipleDecrementxR.Description = "Age at retirement."

        PramDesc_sActuarialCashFlowsMultipleDecrementg.Description = "Salary growth until retirement."

        PramDesc_sActuarialCashFlowsMultipleDecrementgR.Description = "Salary growth after retirement."

        PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialCashFlowsMultipleDecrementTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialCashFlowsMultipleDecrementgSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialCashFlowsMultipleDecrementisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialCashFlowsMultipleDecrementForward.Description = "Forward interest rates."

        PramDesc_sActuarialCashFlowsMultipleDecrementTableDep.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialCashFlowsMultipleDecrementInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialCashFlowsMultipleDecrementxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialCashFlowsMultipleDecrementxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialCashFlowsMultipleDecrementxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialCashFlowsMultipleDecrementxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialCashFlowsMultipleDecrementxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialRANDqxDependentForecastVectorx.Description = "Age from 0 to 130."

        PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement.Description = "Age at retirement."

        PramDesc_sActuarialRANDqxDependentForecastVectorisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialRANDqxDependentForecastVectorxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialRANDqxDependentForecastVectorxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialRANDqxDependentForecastVectorxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDqxDependentForecastVectorxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDqxDependentForecastVectorxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDqxDependentForecastVectorxchild4.Description = "Optional. Fourth child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDqxDependentForecastVectorxchild5.Description = "Optional. Fifth child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDCashFlowscR.Description = "Retired contribution rate."

        PramDesc_sActuarialRANDCashFlowsc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialRANDCashFlowscSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialRANDCashFlowscExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialRANDCashFlowsSalary.Description = "Current annual salary."

        PramDesc_sActuarialRANDCashFlowsx.Description = "Age from 0 to 130."

        PramDesc_sActuarialRANDCashFlowsxR.Description = "Age at retirement."

        PramDesc_sActuarialRANDCashFlowsg.Description = "Salary growth until retirement."

        PramDesc_sActuarialRANDCashFlowsgR.Description = "Salary growth after retirement."

        PramDesc_sActuarialRANDCashFlowsTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialRANDCashFlowsTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialRANDCashFlowsTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialRANDCashFlowsvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialRANDCashFlowsgSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialRANDCashFlowsisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialRANDCashFlowsForward.Description = "Forward interest rates."

        PramDesc_sActuarialRANDCashFlowsTableDep.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialRANDCashFlowsInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialRANDCashFlowsPercSalNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialRANDCashFlowsxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialRANDCashFlowsxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialRANDCashFlowsxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialRANDCashFlowsxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDCashFlowsxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDCashFlowsxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialBenefitsLiabilitycR.Description = "Retired contribution rate."

        PramDesc_sActuarialBenefitsLiabilityc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialBenefitsLiabilitycSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialBenefitsLiabilitycExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialBenefitsLiabilitySalary.Description = "Current annual salary."

        PramDesc_sActuarialBenefitsLiabilityx.Description = "Age from 0 to 130."

        PramDesc_sActuarialBenefitsLiabilityxR.Description = "Age at retirement."

        PramDesc_sActuarialBenefitsLiabilityg.Description = "Salary growth until retirement."

        PramDesc_sActuarialBenefitsLiabilitygR.Description = "Salary growth after retirement."

        PramDesc_sActuarialBenefitsLiabilityTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialBenefitsLiabilityTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialBenefitsLiabilityTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialBenefitsLiabilityvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialBenefitsLiabilitygSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialBenefitsLiabilityisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialBenefitsLiabilityForward.Description = "Forward interest rates."

        PramDesc_sActuarialBenefitsLiabilityTableDep.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialBenefitsLiabilityInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialBenefitsLiabilityxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialBenefitsLiabilityxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialBenefitsLiabilityxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialBenefitsLiabilityxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialBenefitsLiabilityxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialBenefitsLiabilityxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR.Description = "Retired contribution rate."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary.Description = "Current annual salary."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx.Description = "Age from 0 to 130."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR.Description = "Age at retirement."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg.Description = "Salary growth until retirement."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR.Description = "Salary growth after retirement."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward.Description = "Forward interest rates."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialEndSalaryAssuranceLiabilitySalary.Description = "Salary"

        PramDesc_sActuarialEndSalaryAssuranceLiabilityx.Description = "Age from 0 to 130."

        PramDesc_sActuarialEndSalaryAssuranceLiabilityxRetirement.Description = "Age at retirement."

        PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthUntilRetirement.Description = "SalaryGrowthUntilRetirement"

        PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthAfterRetirement.Description = "SalaryGrowthAfterRetirement"

        PramDesc_sActuarialEndSalaryAssuranceLiabilityTableChanceOfBecomingDisabled.Description = "Disability entrance table."

        PramDesc_sActuarialEndSalaryAssuranceLiabilityTableNormalLife.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialEndSalaryAssuranceLiabilityTableDisabledLife.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialEndSalaryAssuranceLiabilityForwardInterestRates.Description = "Forward interest rates."

        PramDesc_sActuarialEndSalaryAssuranceLiabilityInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialEndSalaryAssuranceLiabilityPercentageOfSalaryNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialEndSalaryAssuranceLiabilitynpxd.Description = "Optional. Vector with dependents survivorship probabilities (default = no dependents)."

        PramDesc_sActuarialRANDBenefitsLiabilitycR.Description = "Retired contribution rate."

        PramDesc_sActuarialRANDBenefitsLiabilityc.Description = "Worker contribution rate over gross salary."

        PramDesc_sActuarialRANDBenefitsLiabilitycSS.Description = "Worker contribution rate over net salary (gross - social security)."

        PramDesc_sActuarialRANDBenefitsLiabilitycExpen.Description = "Expense rate over contributions."

        PramDesc_sActuarialRANDBenefitsLiabilitySalary.Description = "Current annual salary."

        PramDesc_sActuarialRANDBenefitsLiabilityx.Description = "Age from 0 to 130."

        PramDesc_sActuarialRANDBenefitsLiabilityxR.Description = "Age at retirement."

        PramDesc_sActuarialRANDBenefitsLiabilityg.Description = "Salary growth until retirement."

        PramDesc_sActuarialRANDBenefitsLiabilitygR.Description = "Salary growth after retirement."

        PramDesc_sActuarialRANDBenefitsLiabilityTableBecomDisab.Description = "Disability entrance table."

        PramDesc_sActuarialRANDBenefitsLiabilityTableNL.Description = "Table number, name or range for a normal life."

        PramDesc_sActuarialRANDBenefitsLiabilityTableDisab.Description = "Table number, name or range for a disabled life."

        PramDesc_sActuarialRANDBenefitsLiabilityvalueSS.Description = "Current annual value of Social Security benefit."

        PramDesc_sActuarialRANDBenefitsLiabilitygSS.Description = "Expected real growth rate of Social Security benefit."

        PramDesc_sActuarialRANDBenefitsLiabilityisval.Description = "Current individual healthy state: Normal=1, Disabled=0 (default = 1)."

        PramDesc_sActuarialRANDBenefitsLiabilityForward.Description = "Forward interest rates."

        PramDesc_sActuarialRANDBenefitsLiabilityTableDep.Description = "Table number, name or range for the lives of dependents."

        PramDesc_sActuarialRANDBenefitsLiabilityInflation.Description = "Annual inflation rate."

        PramDesc_sActuarialRANDBenefitsLiabilityPercSalNestEgg.Description = "Percentage of final annual salary payed as an assurance."

        PramDesc_sActuarialRANDBenefitsLiabilityxwedding.Description = "Optional. Age at marriage (default = 130)."

        PramDesc_sActuarialRANDBenefitsLiabilityxchildlimit.Description = "Optional. Children maximum age to receive benefits (default = 130)."

        PramDesc_sActuarialRANDBenefitsLiabilityxpartner.Description = "Optional. Partner age (default = 130)."

        PramDesc_sActuarialRANDBenefitsLiabilityxchild1.Description = "Optional. First child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDBenefitsLiabilityxchild2.Description = "Optional. Second child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialRANDBenefitsLiabilityxchild3.Description = "Optional. Third child age (default = 130). The age could be negative to represent a future child."

        PramDesc_sActuarialCashFlowsVectorCashFlow.Description = "Result of function ""sActuarialCashFlows"", ""sActuarialCashFlowsMultipleDecreases"" or ""sActuarialRANDCashFlows""."

        PramDesc_sActuarialBenefitsLiabilitiesVectorCashFlow.Description = "Result of function ""sActuarialCashFlows"", ""sActuarialCashFlowsMultipleDecreases"" or ""sActuarialRANDCashFlows""."

        PramDesc_sRAND_GeometricBrownianMotionProcessLastPrice.Description = "Asset last price."

        PramDesc_sRAND_GeometricBrownianMotionProcessDrift.Description = "Drift."

        PramDesc_sRAND_GeometricBrownianMotionProcessVolatility.Description = "Volatility."

        PramDesc_sRAND_GeometricBrownianMotionProcessdt.Description = "Time interval."

        PramDesc_sFIT_GeometricBrownianMotionProcessPriceSeries.Description = "Series prices."

        PramDesc_sRAND_ArithmeticMeanReversionProcessLastPrice.Description = "Asset last price."

        PramDesc_sRAND_ArithmeticMeanReversionProcessLongRunAverage.Description = "Expected long run rate."

        PramDesc_sRAND_ArithmeticMeanReversionProcessMeanReversionRate.Description = "Mean reversion rate."

        PramDesc_sRAND_ArithmeticMeanReversionProcessVolatility.Description = "Volatility."

        PramDesc_sRAND_ArithmeticMeanReversionProcessdt.Description = "Time interval."

        PramDesc_sFIT_ArithmeticMeanReversionProcessPriceSeries.Description = "Series prices."

        PramDesc_sRAND_GeometricMeanReversionProcessLastPrice.Description = "Asset last price."

        PramDesc_sRAND_GeometricMeanReversionProcessLongRunAverage.Description = "Expected long run rate."

        PramDesc_sRAND_GeometricMeanReversionProcessMeanReversionRate.Description = "Mean reversion rate."

        PramDesc_sRAND_GeometricMeanReversionProcessReturnsStandardDeviation.Description = "Returns standard deviation."

        PramDesc_sRAND_GeometricMeanReversionProcessdt.Description = "Time interval."

        PramDesc_sRAND_GeometricMeanReversionProcessErrorStandardDeviation.Description = "Errors standard deviation."

        PramDesc_sFIT_GeometricMeanReversionProcessPriceSeries.Description = "Series prices."

        PramDesc_sRAND_GeometricCurveReversionProcessLastPrice.Description = "Asset last price."

        PramDesc_sRAND_GeometricCurveReversionProcessLongRunAverage.Description = "Expected long run rate."

        PramDesc_sRAND_GeometricCurveReversionProcessMeanReversionRate.Description = "Mean reversion rate."

        PramDesc_sRAND_GeometricCurveReversionProcessReturnsStandardDeviation.Description = "Returns standard deviation."

        PramDesc_sRAND_GeometricCurveReversionProcessdt.Description = "Time interval."

        PramDesc_sRAND_GeometricCurveReversionProcessErrorStandardDeviation.Description = "Errors standard deviation."

        PramDesc_sRAND_GeometricCurveReversionProcessCurvePoint.Description = "Curve point value."

        PramDesc_sFIT_GeometricCurveReversionProcessPriceSeries.Description = "Series prices."

        PramDesc_sMultipleLinearRegression_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regressors series."

        PramDesc_sMultipleLinearRegression_ModelVariablesNames.Description = "Regressors names."

        PramDesc_sMultipleLinearRegression_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regressors series."

        PramDesc_sMultipleLinearRegression_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."

        PramDesc_sLogisticRegression_ModelTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regressors series."

        PramDesc_sLogisticRegression_ModelVariablesNames.Description = "Regressors names."

        PramDesc_sLogisticRegression_PredictedTimeSeries.Description = "Time series with the dependent variable in the first column followed by the regressors series."

        PramDesc_sLogisticRegression_PredictedRegressorsOutOfSample.Description = "Optional. Out-of-sample regressors time series (default = no series)."

        PramDesc_sTimeSeriesFrequencyTimeStamp.Description = "Time vector."

        PramDesc_sTimeSeriesTransformTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesTransformTransformationString.Description = "Transformation string."

        PramDesc_sTimeSeriesAutocorrelationFunctionTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesAutocorrelationFunctionOrder.Description = "Order."

        PramDesc_sTimeSeriesPartialAutocorrelationFunctionTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesPartialAutocorrelationFunctionOrder.Description = "Order."

        PramDesc_sTimeSeriesCorrelogramTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesCorrelogramOrder.Description = "Order."

        PramDesc_sReplaceAnyMissingValueToDefaultMissingValuearg.Description = "Time series."

        PramDesc_sTimeSeriesExcludeHeaderTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesGetHeaderTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesGetTimeStampTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesGetTimeStampFirstRowIsHeader.Description = "First row is header."

        PramDesc_sTimeSeriesExcludeTimeStampTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesIncludeHeaderTimeSeriesWithoutHeader.Description = "Time series."

        PramDesc_sTimeSeriesIncludeHeaderheader.Description = "Header."

        PramDesc_sTimeSeriesMissingValuesOmitTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesMissingValuesOmitFirstRowIsHeader.Description = "First row is header."

        PramDesc_sTimeSeriesMissingValuesRepeatLastValueTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesMissingValuesRepeatLastValueFirstRowIsHeader.Description = "First row is header."

        PramDesc_sTimeSeriesMissingValuesReplaceWithValueTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesMissingValuesReplaceWithValueFirstRowIsHeader.Description = "First row is header."

        PramDesc_sTimeSeriesMissingValuesReplaceWithValueValueForMissingValues.Description = "Value for missing values."

        PramDesc_sTimeSeriesReturnsFromPricesTimeSeries.Description = "Time series."

        PramDesc_sTimeSeriesReturnsFromPricesFirstRowIsHeader.Description = "First row is header."

        PramDesc_sTimeSeriesReturnsFromPricesFirstColumnIsTimeStamp.Description = "First column is time stamp."

    End Sub

End Class
