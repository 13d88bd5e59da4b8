Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart26()
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementisval
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementForward
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementForward.ParameterName = "Forward"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableDep
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementTableDep.ParameterName = "TableDep"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementInflation
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg.ParameterName = "PercSalNestEgg"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxwedding
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxpartner
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchild1
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchild2
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchild3
        '
        PramDesc_sActuarialCashFlowsMultipleDecrementxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorx
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorx.ParameterName = "x"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement.ParameterName = "xRetirement"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorisval
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent.ParameterName = "LifeTableDependent"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxwedding
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxpartner
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild1
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild2
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild3
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild4
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxchild4.ParameterName = "xchild4"
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild5
        '
        PramDesc_sActuarialRANDqxDependentForecastVectorxchild5.ParameterName = "xchild5"
        '
        'PramDesc_sActuarialRANDCashFlowscR
        '
        PramDesc_sActuarialRANDCashFlowscR.ParameterName = "cR"
        '
        'PramDesc_sActuarialRANDCashFlowsc
        '
        PramDesc_sActuarialRANDCashFlowsc.ParameterName = "c"
        '
        'PramDesc_sActuarialRANDCashFlowscSS
        '
        PramDesc_sActuarialRANDCashFlowscSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialRANDCashFlowscExpen
        '
        PramDesc_sActuarialRANDCashFlowscExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialRANDCashFlowsSalary
        '
        PramDesc_sActuarialRANDCashFlowsSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialRANDCashFlowsx
        '
        PramDesc_sActuarialRANDCashFlowsx.ParameterName = "x"
        '
        'PramDesc_sActuarialRANDCashFlowsxR
        '
        PramDesc_sActuarialRANDCashFlowsxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialRANDCashFlowsg
        '
        PramDesc_sActuarialRANDCashFlowsg.ParameterName = "g"
        '
        'PramDesc_sActuarialRANDCashFlowsgR
        '
        PramDesc_sActuarialRANDCashFlowsgR.ParameterName = "gR"
        '
        'PramDesc_sActuarialRANDCashFlowsTableBecomDisab
        '
        PramDesc_sActuarialRANDCashFlowsTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialRANDCashFlowsTableNL
        '
        PramDesc_sActuarialRANDCashFlowsTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialRANDCashFlowsTableDisab
        '
        PramDesc_sActuarialRANDCashFlowsTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialRANDCashFlowsvalueSS
        '
        PramDesc_sActuarialRANDCashFlowsvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialRANDCashFlowsgSS
        '
        PramDesc_sActuarialRANDCashFlowsgSS.ParameterName = "gSS"
        '
        'PramDesc_sActuarialRANDCashFlowsisval
        '
        PramDesc_sActuarialRANDCashFlowsisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialRANDCashFlowsForward
        '
        PramDesc_sActuarialRANDCashFlowsForward.ParameterName = "Forward"
        '
        'PramDesc_sActuarialRANDCashFlowsTableDep
        '
        PramDesc_sActuarialRANDCashFlowsTableDep.ParameterName = "TableDep"
        '
        'PramDesc_sActuarialRANDCashFlowsInflation
        '
        PramDesc_sActuarialRANDCashFlowsInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialRANDCashFlowsPercSalNestEgg
        '
        PramDesc_sActuarialRANDCashFlowsPercSalNestEgg.ParameterName = "PercSalNestEgg"
        '
        'PramDesc_sActuarialRANDCashFlowsxwedding
        '
        PramDesc_sActuarialRANDCashFlowsxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialRANDCashFlowsxchildlimit
        '
        PramDesc_sActuarialRANDCashFlowsxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialRANDCashFlowsxpartner
        '
        PramDesc_sActuarialRANDCashFlowsxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialRANDCashFlowsxchild1
        '
        PramDesc_sActuarialRANDCashFlowsxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialRANDCashFlowsxchild2
        '
        PramDesc_sActuarialRANDCashFlowsxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialRANDCashFlowsxchild3
        '
        PramDesc_sActuarialRANDCashFlowsxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialBenefitsLiabilitycR
        '
        PramDesc_sActuarialBenefitsLiabilitycR.ParameterName = "cR"
        '
        'PramDesc_sActuarialBenefitsLiabilityc
        '
        PramDesc_sActuarialBenefitsLiabilityc.ParameterName = "c"
        '
        'PramDesc_sActuarialBenefitsLiabilitycSS
        '
        PramDesc_sActuarialBenefitsLiabilitycSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialBenefitsLiabilitycExpen
        '
        PramDesc_sActuarialBenefitsLiabilitycExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialBenefitsLiabilitySalary
        '
        PramDesc_sActuarialBenefitsLiabilitySalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialBenefitsLiabilityx
        '
        PramDesc_sActuarialBenefitsLiabilityx.ParameterName = "x"
        '
        'PramDesc_sActuarialBenefitsLiabilityxR
        '
        PramDesc_sActuarialBenefitsLiabilityxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialBenefitsLiabilityg
        '
        PramDesc_sActuarialBenefitsLiabilityg.ParameterName = "g"
        '
        'PramDesc_sActuarialBenefitsLiabilitygR
        '
        PramDesc_sActuarialBenefitsLiabilitygR.ParameterName = "gR"
        '
        'PramDesc_sActuarialBenefitsLiabilityTableBecomDisab
        '
        PramDesc_sActuarialBenefitsLiabilityTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialBenefitsLiabilityTableNL
        '
        PramDesc_sActuarialBenefitsLiabilityTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialBenefitsLiabilityTableDisab
        '
        PramDesc_sActuarialBenefitsLiabilityTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialBenefitsLiabilityvalueSS
        '
        PramDesc_sActuarialBenefitsLiabilityvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialBenefitsLiabilitygSS
        '
        PramDesc_sActuarialBenefitsLiabilitygSS.ParameterName = "gSS"
        '
        'PramDesc_sActuarialBenefitsLiabilityisval
        '
        PramDesc_sActuarialBenefitsLiabilityisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialBenefitsLiabilityForward
        '
        PramDesc_sActuarialBenefitsLiabilityForward.ParameterName = "Forward"
        '
        'PramDesc_sActuarialBenefitsLiabilityTableDep
        '
        PramDesc_sActuarialBenefitsLiabilityTableDep.ParameterName = "TableDep"
        '
        'PramDesc_sActuarialBenefitsLiabilityInflation
        '
        PramDesc_sActuarialBenefitsLiabilityInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg
        '
        PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg.ParameterName = "PercSalNestEgg"
        '
        'PramDesc_sActuarialBenefitsLiabilityxwedding
        '
        PramDesc_sActuarialBenefitsLiabilityxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialBenefitsLiabilityxchildlimit
        '
        PramDesc_sActuarialBenefitsLiabilityxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialBenefitsLiabilityxpartner
        '
        PramDesc_sActuarialBenefitsLiabilityxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialBenefitsLiabilityxchild1
        '
        PramDesc_sActuarialBenefitsLiabilityxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialBenefitsLiabilityxchild2
        '
        PramDesc_sActuarialBenefitsLiabilityxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialBenefitsLiabilityxchild3
        '
        PramDesc_sActuarialBenefitsLiabilityxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR.ParameterName = "cR"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc.ParameterName = "c"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx.ParameterName = "x"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg.ParameterName = "g"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR.ParameterName = "gR"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS.ParameterName = "gSS"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward.ParameterName = "Forward"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep.ParameterName = "TableDep"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg.ParameterName = "PercSalNestEgg"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild2
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild3
        '
        PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilitySalary
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilitySalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityx
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityx.ParameterName = "x"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityxRetirement
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityxRetirement.ParameterName = "xRetirement"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthUntilRetirement
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthUntilRetirement.ParameterName = "SalaryGrowthUntilRetirement"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthAfterRetirement
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilitySalaryGrowthAfterRetirement.ParameterName = "SalaryGrowthAfterRetirement"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityTableChanceOfBecomingDisabled
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityTableChanceOfBecomingDisabled.ParameterName = "TableChanceOfBecomingDisabled"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityTableNormalLife
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityTableNormalLife.ParameterName = "TableNormalLife"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityTableDisabledLife
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityTableDisabledLife.ParameterName = "TableDisabledLife"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityForwardInterestRates
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityForwardInterestRates.ParameterName = "ForwardInterestRates"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityInflation
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilityPercentageOfSalaryNestEgg
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilityPercentageOfSalaryNestEgg.ParameterName = "PercentageOfSalaryNestEgg"
        '
        'PramDesc_sActuarialEndSalaryAssuranceLiabilitynpxd
        '
        PramDesc_sActuarialEndSalaryAssuranceLiabilitynpxd.ParameterName = "npxd"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilitycR
        '
        PramDesc_sActuarialRANDBenefitsLiabilitycR.ParameterName = "cR"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityc
        '
        PramDesc_sActuarialRANDBenefitsLiabilityc.ParameterName = "c"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilitycSS
        '
        PramDesc_sActuarialRANDBenefitsLiabilitycSS.ParameterName = "cSS"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilitycExpen
        '
        PramDesc_sActuarialRANDBenefitsLiabilitycExpen.ParameterName = "cExpen"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilitySalary
        '
        PramDesc_sActuarialRANDBenefitsLiabilitySalary.ParameterName = "Salary"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityx
        '
        PramDesc_sActuarialRANDBenefitsLiabilityx.ParameterName = "x"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxR
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxR.ParameterName = "xR"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityg
        '
        PramDesc_sActuarialRANDBenefitsLiabilityg.ParameterName = "g"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilitygR
        '
        PramDesc_sActuarialRANDBenefitsLiabilitygR.ParameterName = "gR"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityTableBecomDisab
        '
        PramDesc_sActuarialRANDBenefitsLiabilityTableBecomDisab.ParameterName = "TableBecomDisab"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityTableNL
        '
        PramDesc_sActuarialRANDBenefitsLiabilityTableNL.ParameterName = "TableNL"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityTableDisab
        '
        PramDesc_sActuarialRANDBenefitsLiabilityTableDisab.ParameterName = "TableDisab"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityvalueSS
        '
        PramDesc_sActuarialRANDBenefitsLiabilityvalueSS.ParameterName = "valueSS"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilitygSS
        '
        PramDesc_sActuarialRANDBenefitsLiabilitygSS.ParameterName = "gSS"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityisval
        '
        PramDesc_sActuarialRANDBenefitsLiabilityisval.ParameterName = "isval"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityForward
        '
        PramDesc_sActuarialRANDBenefitsLiabilityForward.ParameterName = "Forward"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityTableDep
        '
        PramDesc_sActuarialRANDBenefitsLiabilityTableDep.ParameterName = "TableDep"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityInflation
        '
        PramDesc_sActuarialRANDBenefitsLiabilityInflation.ParameterName = "Inflation"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityPercSalNestEgg
        '
        PramDesc_sActuarialRANDBenefitsLiabilityPercSalNestEgg.ParameterName = "PercSalNestEgg"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxwedding
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxwedding.ParameterName = "xwedding"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxchildlimit
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxchildlimit.ParameterName = "xchildlimit"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxpartner
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxpartner.ParameterName = "xpartner"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxchild1
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxchild1.ParameterName = "xchild1"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxchild2
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxchild2.ParameterName = "xchild2"
        '
        'PramDesc_sActuarialRANDBenefitsLiabilityxchild3
        '
        PramDesc_sActuarialRANDBenefitsLiabilityxchild3.ParameterName = "xchild3"
        '
        'PramDesc_sActuarialCashFlowsVectorCashFlow
        '
        PramDesc_sActuarialCashFlowsVectorCashFlow.ParameterName = "CashFlow"
        '
        'PramDesc_sActuarialBenefitsLiabilitiesVectorCashFlow
        '
        PramDesc_sActuarialBenefitsLiabilitiesVectorCashFlow.ParameterName = "CashFlow"
        '
        'PramDesc_sRAND_GeometricBrownianMotionProcessLastPrice
        '
        PramDesc_sRAND_GeometricBrownianMotionProcessLastPrice.ParameterName = "LastPrice"
        '
        'PramDesc_sRAND_GeometricBrownianMotionProcessDrift
        '
        PramDesc_sRAND_GeometricBrownianMotionProcessDrift.ParameterName = "Drift"
        '
        'PramDesc_sRAND_GeometricBrownianMotionProcessVolatility
        '
        PramDesc_sRAND_GeometricBrownianMotionProcessVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sRAND_GeometricBrownianMotionProcessdt
        '
        PramDesc_sRAND_GeometricBrownianMotionProcessdt.ParameterName = "dt"
        '
        'PramDesc_sFIT_GeometricBrownianMotionProcessPriceSeries
        '
        PramDesc_sFIT_GeometricBrownianMotionProcessPriceSeries.ParameterName = "PriceSeries"
        '
        'PramDesc_sRAND_ArithmeticMeanReversionProcessLastPrice
        '
        PramDesc_sRAND_ArithmeticMeanReversionProcessLastPrice.ParameterName = "LastPrice"
        '
        'PramDesc_sRAND_ArithmeticMeanReversionProcessLongRunAverage
        '
        PramDesc_sRAND_ArithmeticMeanReversionProcessLongRunAverage.ParameterName = "LongRunAverage"
        '
        'PramDesc_sRAND_ArithmeticMeanReversionProcessMeanReversionRate
        '
        PramDesc_sRAND_ArithmeticMeanReversionProcessMeanReversionRate.ParameterName = "MeanReversionRate"
        '
        'PramDesc_sRAND_ArithmeticMeanReversionProcessVolatility
        '
        PramDesc_sRAND_ArithmeticMeanReversionProcessVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sRAND_ArithmeticMeanReversionProcessdt
        '
        PramDesc_sRAND_ArithmeticMeanReversionProcessdt.ParameterName = "dt"
        '
        'PramDesc_sFIT_ArithmeticMeanReversionProcessPriceSeries
        '
        PramDesc_sFIT_ArithmeticMeanReversionProcessPriceSeries.ParameterName = "PriceSeries"
        '
        'PramDesc_sRAND_GeometricMeanReversionProcessLastPrice
        '
        PramDesc_sRAND_GeometricMeanReversionProcessLastPrice.ParameterName = "LastPrice"
        '
        'PramDesc_sRAND_GeometricMeanReversionProcessLongRunAverage
        '
        PramDesc_sRAND_GeometricMeanReversionProcessLongRunAverage.ParameterName = "LongRunAverage"
        '
        'PramDesc_sRAND_GeometricMeanReversionProcessMeanReversionRate
        '
        PramDesc_sRAND_GeometricMeanReversionProcessMeanReversionRate.ParameterName = "MeanReversionRate"
        '
        'PramDesc_sRAND_GeometricMeanReversionProcessReturnsStandardDeviation
        '
        PramDesc_sRAND_GeometricMeanReversionProcessReturnsStandardDeviation.ParameterName = "ReturnsStandardDeviation"
        '
        'PramDesc_sRAND_GeometricMeanReversionProcessdt
        '
        PramDesc_sRAND_GeometricMeanReversionProcessdt.ParameterName = "dt"
        '
        'PramDesc_sRAND_GeometricMeanReversionProcessErrorStandardDeviation
        '
        PramDesc_sRAND_GeometricMeanReversionProcessErrorStandardDeviation.ParameterName = "ErrorStandardDeviation"
        '
        'PramDesc_sFIT_GeometricMeanReversionProcessPriceSeries
        '
        PramDesc_sFIT_GeometricMeanReversionProcessPriceSeries.ParameterName = "PriceSeries"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessLastPrice
        '
        PramDesc_sRAND_GeometricCurveReversionProcessLastPrice.ParameterName = "LastPrice"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessLongRunAverage
        '
        PramDesc_sRAND_GeometricCurveReversionProcessLongRunAverage.ParameterName = "LongRunAverage"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessMeanReversionRate
        '
        PramDesc_sRAND_GeometricCurveReversionProcessMeanReversionRate.ParameterName = "MeanReversionRate"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessReturnsStandardDeviation
        '
        PramDesc_sRAND_GeometricCurveReversionProcessReturnsStandardDeviation.ParameterName = "ReturnsStandardDeviation"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessdt
        '
        PramDesc_sRAND_GeometricCurveReversionProcessdt.ParameterName = "dt"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessErrorStandardDeviation
        '
        PramDesc_sRAND_GeometricCurveReversionProcessErrorStandardDeviation.ParameterName = "ErrorStandardDeviation"
        '
        'PramDesc_sRAND_GeometricCurveReversionProcessCurvePoint
        '
        PramDesc_sRAND_GeometricCurveReversionProcessCurvePoint.ParameterName = "CurvePoint"
        '
        'PramDesc_sFIT_GeometricCurveReversionProcessPriceSeries
        '
        PramDesc_sFIT_GeometricCurveReversionProcessPriceSeries.ParameterName = "PriceSeries"
        '
        'PramDesc_sMultipleLinearRegression_ModelTimeSeries
        '
        PramDesc_sMultipleLinearRegression_ModelTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sMultipleLinearRegression_ModelVariablesNames
        '
        PramDesc_sMultipleLinearRegression_ModelVariablesNames.ParameterName = "VariablesNames"
        '
        'PramDesc_sMultipleLinearRegression_PredictedTimeSeries
        '
        PramDesc_sMultipleLinearRegression_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sMultipleLinearRegression_PredictedRegressorsOutOfSample
        '
        PramDesc_sMultipleLinearRegression_PredictedRegressorsOutOfSample.ParameterName = "RegressorsOutOfSample"
        '
        'PramDesc_sLogisticRegression_ModelTimeSeries
        '
        PramDesc_sLogisticRegression_ModelTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sLogisticRegression_ModelVariablesNames
        '
        PramDesc_sLogisticRegression_ModelVariablesNames.ParameterName = "VariablesNames"
        '
        'PramDesc_sLogisticRegression_PredictedTimeSeries
        '
        PramDesc_sLogisticRegression_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sLogisticRegression_PredictedRegressorsOutOfSample
        '
        PramDesc_sLogisticRegression_PredictedRegressorsOutOfSample.ParameterName = "RegressorsOutOfSample"
        '
        'PramDesc_sTimeSeriesFrequencyTimeStamp
        '
        PramDesc_sTimeSeriesFrequencyTimeStamp.ParameterName = "TimeStamp"
        '
        'PramDesc_sTimeSeriesTransformTimeSeries
        '
        PramDesc_sTimeSeriesTransformTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesTransformTransformationString
        '
        PramDesc_sTimeSeriesTransformTransformationString.ParameterName = "TransformationString"
        '
        'PramDesc_sTimeSeriesAutocorrelationFunctionTimeSeries
        '
        PramDesc_sTimeSeriesAutocorrelationFunctionTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesAutocorrelationFunctionOrder
        '
        PramDesc_sTimeSeriesAutocorrelationFunctionOrder.ParameterName = "Order"
        '
        'PramDesc_sTimeSeriesPartialAutocorrelationFunctionTimeSeries
        '
        PramDesc_sTimeSeriesPartialAutocorrelationFunctionTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesPartialAutocorrelationFunctionOrder
        '
        PramDesc_sTimeSeriesPartialAutocorrelationFunctionOrder.ParameterName = "Order"
        '
        'PramDesc_sTimeSeriesCorrelogramTimeSeries
        '
        PramDesc_sTimeSeriesCorrelogramTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesCorrelogramOrder
        '
        PramDesc_sTimeSeriesCorrelogramOrder.ParameterName = "Order"
        '
        'PramDesc_sReplaceAnyMissingValueToDefaultMissingValuearg
        '
        PramDesc_sReplaceAnyMissingValueToDefaultMissingValuearg.ParameterName = "arg"
        '
        'PramDesc_sTimeSeriesExcludeHeaderTimeSeries
        '
        PramDesc_sTimeSeriesExcludeHeaderTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesGetHeaderTimeSeries
        '
        PramDesc_sTimeSeriesGetHeaderTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesGetTimeStampTimeSeries
        '
        PramDesc_sTimeSeriesGetTimeStampTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesGetTimeStampFirstRowIsHeader
        '
        PramDesc_sTimeSeriesGetTimeStampFirstRowIsHeader.ParameterName = "FirstRowIsHeader"
        '
        'PramDesc_sTimeSeriesExcludeTimeStampTimeSeries
        '
        PramDesc_sTimeSeriesExcludeTimeStampTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesIncludeHeaderTimeSeriesWithoutHeader
        '
        PramDesc_sTimeSeriesIncludeHeaderTimeSeriesWithoutHeader.ParameterName = "TimeSeriesWithoutHeader"
        '
        'PramDesc_sTimeSeriesIncludeHeaderheader
        '
        PramDesc_sTimeSeriesIncludeHeaderheader.ParameterName = "header"
        '
        'PramDesc_sTimeSeriesMissingValuesOmitTimeSeries
        '
        PramDesc_sTimeSeriesMissingValuesOmitTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesMissingValuesOmitFirstRowIsHeader
        '
        PramDesc_sTimeSeriesMissingValuesOmitFirstRowIsHeader.ParameterName = "FirstRowIsHeader"
        '
        'PramDesc_sTimeSeriesMissingValuesRepeatLastValueTimeSeries
        '
        PramDesc_sTimeSeriesMissingValuesRepeatLastValueTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesMissingValuesRepeatLastValueFirstRowIsHeader
        '
        PramDesc_sTimeSeriesMissingValuesRepeatLastValueFirstRowIsHeader.ParameterName = "FirstRowIsHeader"
        '
        'PramDesc_sTimeSeriesMissingValuesReplaceWithValueTimeSeries
        '
        PramDesc_sTimeSeriesMissingValuesReplaceWithValueTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesMissingValuesReplaceWithValueFirstRowIsHeader
        '
        PramDesc_sTimeSeriesMissingValuesReplaceWithValueFirstRowIsHeader.ParameterName = "FirstRowIsHeader"
        '
        'PramDesc_sTimeSeriesMissingValuesReplaceWithValueValueForMissingValues
        '
        PramDesc_sTimeSeriesMissingValuesReplaceWithValueValueForMissingValues.ParameterName = "ValueForMissingValues"
        '
        'PramDesc_sTimeSeriesReturnsFromPricesTimeSeries
        '
        PramDesc_sTimeSeriesReturnsFromPricesTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesReturnsFromPricesFirstRowIsHeader
        '
        PramDesc_sTimeSeriesReturnsFromPricesFirstRowIsHeader.ParameterName = "FirstRowIsHeader"
        '
        'PramDesc_sTimeSeriesReturnsFromPricesFirstColumnIsTimeStamp
        '
        PramDesc_sTimeSeriesReturnsFromPricesFirstColumnIsTimeStamp.ParameterName = "FirstColumnIsTimeStamp"
        '
        'PramDesc_sTimeSeriesReturnsFromPricesContinuousOrSimple
        '
        PramDesc_sTimeSeriesReturnsFromPricesContinuousOrSimple.ParameterName = "ContinuousOrSimple"
        '
        'PramDesc_sTimeSeriesLinearTimeTendency_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesLinearTimeTendency_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesLinearTimeTendency_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesLinearTimeTendency_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesQuadraticTimeTendency_ModelTimeSeries
        '
        PramDesc_sTimeSeriesQuadraticTimeTendency_ModelTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesQuadraticTimeTendency_ModelForecastPeriods
        '
        PramDesc_sTimeSeriesQuadraticTimeTendency_ModelForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesQuadraticTimeTendency_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesCubicTimeTendency_ModelTimeSeries
        '
        PramDesc_sTimeSeriesCubicTimeTendency_ModelTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesCubicTimeTendency_ModelForecastPeriods
        '
        PramDesc_sTimeSeriesCubicTimeTendency_ModelForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesCubicTimeTendency_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesCubicTimeTendency_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesCubicTimeTendency_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesCubicTimeTendency_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesLinearTimeTendency_ModelTimeSeries
        '
        PramDesc_sTimeSeriesLinearTimeTendency_ModelTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesLinearTimeTendency_ModelForecastPeriods
        '
        PramDesc_sTimeSeriesLinearTimeTendency_ModelForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedAlpha
        '
        PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedAlpha.ParameterName = "Alpha"
        '
        'PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedBeta
        '
        PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedBeta.ParameterName = "Beta"
        '
        'PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedGamma
        '
        PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedGamma.ParameterName = "Gamma"
        '
        'PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedSeasonalCycle
        '
        PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedSeasonalCycle.ParameterName = "SeasonalCycle"
        '
        'PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesHoltWintersMultiplicative_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesHoltWintersAdditive_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesHoltWintersAdditive_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesHoltWintersAdditive_PredictedAlpha
        '
        PramDesc_sTimeSeriesHoltWintersAdditive_PredictedAlpha.ParameterName = "Alpha"
        '
        'PramDesc_sTimeSeriesHoltWintersAdditive_PredictedBeta
        '
        PramDesc_sTimeSeriesHoltWintersAdditive_PredictedBeta.ParameterName = "Beta"
        '
        'PramDesc_sTimeSeriesHoltWintersAdditive_PredictedGamma
        '
        PramDesc_sTimeSeriesHoltWintersAdditive_PredictedGamma.ParameterName = "Gamma"
        '
        'PramDesc_sTimeSeriesHoltWintersAdditive_PredictedSeasonalCycle
        '
        PramDesc_sTimeSeriesHoltWintersAdditive_PredictedSeasonalCycle.ParameterName = "SeasonalCycle"
        '
        'PramDesc_sTimeSeriesHoltWintersAdditive_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesHoltWintersAdditive_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedAlpha
        '
        PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedAlpha.ParameterName = "Alpha"
        '
        'PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedBeta
        '
        PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedBeta.ParameterName = "Beta"
        '
        'PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesHoltWintersLinearExponentialSmoothing_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesLastValue_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesLastValue_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesLastValue_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesLastValue_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesHistoricalMean_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesHistoricalMean_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesHistoricalMean_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesHistoricalMean_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesMovingAverage_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesMovingAverage_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesMovingAverage_PredictedAveragePeriods
        '
        PramDesc_sTimeSeriesMovingAverage_PredictedAveragePeriods.ParameterName = "AveragePeriods"
        '
        'PramDesc_sTimeSeriesMovingAverage_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesMovingAverage_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sTimeSeriesARIMA_ModelTimeSeries
        '
        PramDesc_sTimeSeriesARIMA_ModelTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesARIMA_ModelAR
        '
        PramDesc_sTimeSeriesARIMA_ModelAR.ParameterName = "AR"
        '
        'PramDesc_sTimeSeriesARIMA_ModelI
        '
        PramDesc_sTimeSeriesARIMA_ModelI.ParameterName = "I"
        '
        'PramDesc_sTimeSeriesARIMA_ModelMA
        '
        PramDesc_sTimeSeriesARIMA_ModelMA.ParameterName = "MA"
        '
        'PramDesc_sTimeSeriesARIMA_PredictedTimeSeries
        '
        PramDesc_sTimeSeriesARIMA_PredictedTimeSeries.ParameterName = "TimeSeries"
        '
        'PramDesc_sTimeSeriesARIMA_PredictedAR
        '
        PramDesc_sTimeSeriesARIMA_PredictedAR.ParameterName = "AR"
        '
        'PramDesc_sTimeSeriesARIMA_PredictedI
        '
        PramDesc_sTimeSeriesARIMA_PredictedI.ParameterName = "I"
        '
        'PramDesc_sTimeSeriesARIMA_PredictedMA
        '
        PramDesc_sTimeSeriesARIMA_PredictedMA.ParameterName = "MA"
        '
        'PramDesc_sTimeSeriesARIMA_PredictedForecastPeriods
        '
        PramDesc_sTimeSeriesARIMA_PredictedForecastPeriods.ParameterName = "ForecastPeriods"
        '
        'PramDesc_sJarqueBeraSample
        '
        PramDesc_sJarqueBeraSample.ParameterName = "Sample"
        '
        'PramDesc_sJarqueBeraPValueSample
        '
        PramDesc_sJarqueBeraPValueSample.ParameterName = "Sample"
        '
        'PramDesc_sAndersonDarlingSample
        '
        PramDesc_sAndersonDarlingSample.ParameterName = "Sample"
        '
        'PramDesc_sAndersonDarlingPValueSample
        '
        PramDesc_sAndersonDarlingPValueSample.ParameterName = "Sample"
        '
        'PramDesc_sAkaikeInformationCriterionMaximumLoglikelihoodValue
        '
        PramDesc_sAkaikeInformationCriterionMaximumLoglikelihoodValue.ParameterName = "MaximumLoglikelihoodValue"
        '
        'PramDesc_sAkaikeInformationCriterionNumberOfParameters
        '
        PramDesc_sAkaikeInformationCriterionNumberOfParameters.ParameterName = "NumberOfParameters"
        '
        'PramDesc_sCorrectedAkaikeInformationCriterionMaximumLoglikelihoodValue
        '
        PramDesc_sCorrectedAkaikeInformationCriterionMaximumLoglikelihoodValue.ParameterName = "MaximumLoglikelihoodValue"
        '
        'PramDesc_sCorrectedAkaikeInformationCriterionNumberOfParameters
        '
        PramDesc_sCorrectedAkaikeInformationCriterionNumberOfParameters.ParameterName = "NumberOfParameters"
        '
        'PramDesc_sCorrectedAkaikeInformationCriterionSampleSize
        '
        PramDesc_sCorrectedAkaikeInformationCriterionSampleSize.ParameterName = "SampleSize"
        '
        'PramDesc_sHannanQuinnInformationCriterionLogLikelihood
        '
        PramDesc_sHannanQuinnInformationCriterionLogLikelihood.ParameterName = "LogLikelihood"
        '
        'PramDesc_sHannanQuinnInformationCriterionNumberOfParameters
        '
        PramDesc_sHannanQuinnInformationCriterionNumberOfParameters.ParameterName = "NumberOfParameters"
        '
        'PramDesc_sHannanQuinnInformationCriterionSampleSize
        '
        PramDesc_sHannanQuinnInformationCriterionSampleSize.ParameterName = "SampleSize"
        '
        'PramDesc_sSummarydata
        '
        PramDesc_sSummarydata.ParameterName = "data"
        '
        'PramDesc_sSummaryByCol
        '
        PramDesc_sSummaryByCol.ParameterName = "ByCol"
        '
        'PramDesc_sModedata
        '
        PramDesc_sModedata.ParameterName = "data"
        '
        'PramDesc_sEmpiricalDensityData
        '
        PramDesc_sEmpiricalDensityData.ParameterName = "Data"
        '
        'PramDesc_sHistogramData
        '
        PramDesc_sHistogramData.ParameterName = "Data"
        '
        'PramDesc_sCAPM_FITRiskFreeRate
        '
        PramDesc_sCAPM_FITRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sCAPM_FITMarketPortfolioReturns
        '
        PramDesc_sCAPM_FITMarketPortfolioReturns.ParameterName = "MarketPortfolioReturns"
        '
        'PramDesc_sCAPM_FITAssetReturns
        '
        PramDesc_sCAPM_FITAssetReturns.ParameterName = "AssetReturns"
        '
        'PramDesc_sCAPM_FITAssetNames
        '
        PramDesc_sCAPM_FITAssetNames.ParameterName = "AssetNames"
        '
        'PramDesc_sCAPM_ExpectedReturnRiskFreeRate
        '
        PramDesc_sCAPM_ExpectedReturnRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sCAPM_ExpectedReturnExpectedMarketPorfolioReturn
        '
        PramDesc_sCAPM_ExpectedReturnExpectedMarketPorfolioReturn.ParameterName = "ExpectedMarketPorfolioReturn"
        '
        'PramDesc_sCAPM_ExpectedReturnAssetBeta
        '
        PramDesc_sCAPM_ExpectedReturnAssetBeta.ParameterName = "AssetBeta"
        '
        'PramDesc_sAPT_FITExplanatoryIndexReturns
        '
        PramDesc_sAPT_FITExplanatoryIndexReturns.ParameterName = "ExplanatoryIndexReturns"
        '
        'PramDesc_sAPT_FITExplanatoryIndexNames
        '
        PramDesc_sAPT_FITExplanatoryIndexNames.ParameterName = "ExplanatoryIndexNames"
        '
        'PramDesc_sAPT_FITAssetReturns
        '
        PramDesc_sAPT_FITAssetReturns.ParameterName = "AssetReturns"
        '
        'PramDesc_sAPT_FITAssetNames
        '
        PramDesc_sAPT_FITAssetNames.ParameterName = "AssetNames"
        '
        'PramDesc_sAPT_FITPercentualExplained
        '
        PramDesc_sAPT_FITPercentualExplained.ParameterName = "PercentualExplained"
        '
        'PramDesc_sAPT_ExpectedReturnRiskFreeRate
        '
        PramDesc_sAPT_ExpectedReturnRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sAPT_ExpectedReturnExplanatoryIndexBetas
        '
        PramDesc_sAPT_ExpectedReturnExplanatoryIndexBetas.ParameterName = "ExplanatoryIndexBetas"
        '
        'PramDesc_sAPT_ExpectedReturnExpectedExplanatoryIndexReturns
        '
        PramDesc_sAPT_ExpectedReturnExpectedExplanatoryIndexReturns.ParameterName = "ExpectedExplanatoryIndexReturns"
        '
        'PramDesc_sAmortizationScheduleAmortizationScheme
        '
        PramDesc_sAmortizationScheduleAmortizationScheme.ParameterName = "AmortizationScheme"
        '
        'PramDesc_sAmortizationSchedulePresentValue
        '
        PramDesc_sAmortizationSchedulePresentValue.ParameterName = "PresentValue"
        '
        'PramDesc_sAmortizationScheduleInterestRate
        '
        PramDesc_sAmortizationScheduleInterestRate.ParameterName = "InterestRate"
        '
        'PramDesc_sAmortizationScheduleNumberOfPayments
        '
        PramDesc_sAmortizationScheduleNumberOfPayments.ParameterName = "NumberOfPayments"
        '
        'PramDesc_sAmortizationScheduleFrequencyName
        '
        PramDesc_sAmortizationScheduleFrequencyName.ParameterName = "FrequencyName"
        '
        'PramDesc_sAmortizationSchedulePaymentsIntervals
        '
        PramDesc_sAmortizationSchedulePaymentsIntervals.ParameterName = "PaymentsIntervals"
        '
        'PramDesc_sAmortizationScheduleFirstPayment
        '
        PramDesc_sAmortizationScheduleFirstPayment.ParameterName = "FirstPayment"
        '
        'PramDesc_sAmortizationScheduleFaceValue
        '
        PramDesc_sAmortizationScheduleFaceValue.ParameterName = "FaceValue"
        '
        'PramDesc_sAmortizationSchedulePaymentGrowthRate
        '
        PramDesc_sAmortizationSchedulePaymentGrowthRate.ParameterName = "PaymentGrowthRate"
        '
        'PramDesc_sAccumulationScheduleAccumulationScheme
        '
        PramDesc_sAccumulationScheduleAccumulationScheme.ParameterName = "AccumulationScheme"
        '
        'PramDesc_sAccumulationScheduleFutureValue
        '
        PramDesc_sAccumulationScheduleFutureValue.ParameterName = "FutureValue"
        '
        'PramDesc_sAccumulationScheduleInterestRate
        '
        PramDesc_sAccumulationScheduleInterestRate.ParameterName = "InterestRate"
        '
        'PramDesc_sAccumulationScheduleNumberOfPayments
        '
        PramDesc_sAccumulationScheduleNumberOfPayments.ParameterName = "NumberOfPayments"
        '
        'PramDesc_sAccumulationScheduleFrequencyName
        '
        PramDesc_sAccumulationScheduleFrequencyName.ParameterName = "FrequencyName"
        '
        'PramDesc_sAccumulationSchedulePaymentsIntervals
        '
        PramDesc_sAccumulationSchedulePaymentsIntervals.ParameterName = "PaymentsIntervals"
        '
        'PramDesc_sAccumulationSchedulePaymentGrowthRate
        '
        PramDesc_sAccumulationSchedulePaymentGrowthRate.ParameterName = "PaymentGrowthRate"
        '
        'PramDesc_sBonds_CouponBondPriceFaceValue
        '
        PramDesc_sBonds_CouponBondPriceFaceValue.ParameterName = "FaceValue"
        '
        'PramDesc_sBonds_CouponBondPriceTimeToMaturity
        '
        PramDesc_sBonds_CouponBondPriceTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sBonds_CouponBondPriceCouponYield
        '
        PramDesc_sBonds_CouponBondPriceCouponYield.ParameterName = "CouponYield"
        '
        'PramDesc_sBonds_CouponBondPriceYearsBetweenCoupons
        '
        PramDesc_sBonds_CouponBondPriceYearsBetweenCoupons.ParameterName = "YearsBetweenCoupons"
        '
        'PramDesc_sBonds_CouponBondPriceMarketForwardYieldForEachCouponVector
        '
        PramDesc_sBonds_CouponBondPriceMarketForwardYieldForEachCouponVector.ParameterName = "MarketForwardYieldForEachCouponVector"
        '
        'PramDesc_sBonds_InflationIndexedNotePriceFaceValue
        '
        PramDesc_sBonds_InflationIndexedNotePriceFaceValue.ParameterName = "FaceValue"
        '
        'PramDesc_sBonds_InflationIndexedNotePriceTimeToMaturity
        '
        PramDesc_sBonds_InflationIndexedNotePriceTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sBonds_InflationIndexedNotePriceCouponYield
        '
        PramDesc_sBonds_InflationIndexedNotePriceCouponYield.ParameterName = "CouponYield"
        '
        'PramDesc_sBonds_InflationIndexedNotePriceYearsBetweenCoupons
        '
        PramDesc_sBonds_InflationIndexedNotePriceYearsBetweenCoupons.ParameterName = "YearsBetweenCoupons"
        '
        'PramDesc_sBonds_InflationIndexedNotePriceMarketForwardInflationSpreadYieldForEachCouponVector
        '
        PramDesc_sBonds_InflationIndexedNotePriceMarketForwardInflationSpreadYieldForEachCouponVector.ParameterName = "MarketForwardInflationSpreadYieldForEachCouponVector"
        '
        'PramDesc_sBonds_FloatingRateNotePriceFaceValue
        '
        PramDesc_sBonds_FloatingRateNotePriceFaceValue.ParameterName = "FaceValue"
        '
        'PramDesc_sBonds_FloatingRateNotePriceTimeToMaturity
        '
        PramDesc_sBonds_FloatingRateNotePriceTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sBonds_FloatingRateNotePriceCouponMarketReferenceYieldVector
        '
        PramDesc_sBonds_FloatingRateNotePriceCouponMarketReferenceYieldVector.ParameterName = "CouponMarketReferenceYieldVector"
        '
        'PramDesc_sBonds_FloatingRateNotePriceCouponSpreadYield
        '
        PramDesc_sBonds_FloatingRateNotePriceCouponSpreadYield.ParameterName = "CouponSpreadYield"
        '
        'PramDesc_sBonds_FloatingRateNotePriceYearsBetweenCoupons
        '
        PramDesc_sBonds_FloatingRateNotePriceYearsBetweenCoupons.ParameterName = "YearsBetweenCoupons"
        '
        'PramDesc_sBonds_FloatingRateNotePriceMarketForwardYieldForEachCouponVector
        '
        PramDesc_sBonds_FloatingRateNotePriceMarketForwardYieldForEachCouponVector.ParameterName = "MarketForwardYieldForEachCouponVector"
        '
        'PramDesc_sBonds_InverseFloaterPriceFaceValue
        '
        PramDesc_sBonds_InverseFloaterPriceFaceValue.ParameterName = "FaceValue"
        '
        'PramDesc_sBonds_InverseFloaterPriceTimeToMaturity
        '
        PramDesc_sBonds_InverseFloaterPriceTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sBonds_InverseFloaterPriceCouponMarketReferenceYieldVector
        '
        PramDesc_sBonds_InverseFloaterPriceCouponMarketReferenceYieldVector.ParameterName = "CouponMarketReferenceYieldVector"
        '
        'PramDesc_sBonds_InverseFloaterPriceCouponFixedRate
        '
        PramDesc_sBonds_InverseFloaterPriceCouponFixedRate.ParameterName = "CouponFixedRate"
        '
        'PramDesc_sBonds_InverseFloaterPriceYearsBetweenCoupons
        '
        PramDesc_sBonds_InverseFloaterPriceYearsBetweenCoupons.ParameterName = "YearsBetweenCoupons"
        '
        'PramDesc_sBonds_InverseFloaterPriceMarketForwardYieldForEachCouponVector
        '
        PramDesc_sBonds_InverseFloaterPriceMarketForwardYieldForEachCouponVector.ParameterName = "MarketForwardYieldForEachCouponVector"
        '
        'PramDesc_sBonds_ConsolFaceValue
        '
        PramDesc_sBonds_ConsolFaceValue.ParameterName = "FaceValue"
        '
        'PramDesc_sBonds_ConsolCouponRate
        '
        PramDesc_sBonds_ConsolCouponRate.ParameterName = "CouponRate"
        '
        'PramDesc_sBonds_ConsolYearsBetweenCoupons
        '
        PramDesc_sBonds_ConsolYearsBetweenCoupons.ParameterName = "YearsBetweenCoupons"
        '
        'PramDesc_sBonds_ConsolMarketYieldRate
        '
        PramDesc_sBonds_ConsolMarketYieldRate.ParameterName = "MarketYieldRate"
        '
        'PramDesc_sFutures_ForwardPriceAssetPrice
        '
        PramDesc_sFutures_ForwardPriceAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sFutures_ForwardPriceRiskFreeRate
        '
        PramDesc_sFutures_ForwardPriceRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardPriceTimeToMaturity
        '
        PramDesc_sFutures_ForwardPriceTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_CurrencyForwardPriceExchangeRate_DomesticForeign
        '
        PramDesc_sFutures_CurrencyForwardPriceExchangeRate_DomesticForeign.ParameterName = "ExchangeRate_DomesticForeign"
        '
        'PramDesc_sFutures_CurrencyForwardPriceDomesticRiskFreeRate
        '
        PramDesc_sFutures_CurrencyForwardPriceDomesticRiskFreeRate.ParameterName = "DomesticRiskFreeRate"
        '
        'PramDesc_sFutures_CurrencyForwardPriceForeignRiskFreeRate
        '
        PramDesc_sFutures_CurrencyForwardPriceForeignRiskFreeRate.ParameterName = "ForeignRiskFreeRate"
        '
        'PramDesc_sFutures_CurrencyForwardPriceTimeToMaturity
        '
        PramDesc_sFutures_CurrencyForwardPriceTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardPriceIncomePresentValueAssetPrice
        '
        PramDesc_sFutures_ForwardPriceIncomePresentValueAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sFutures_ForwardPriceIncomePresentValueRiskFreeRate
        '
        PramDesc_sFutures_ForwardPriceIncomePresentValueRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardPriceIncomePresentValueTimeToMaturity
        '
        PramDesc_sFutures_ForwardPriceIncomePresentValueTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueStorageCosts
        '
        PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueStorageCosts.ParameterName = "PresentValueStorageCosts"
        '
        'PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueIncome
        '
        PramDesc_sFutures_ForwardPriceIncomePresentValuePresentValueIncome.ParameterName = "PresentValueIncome"
        '
        'PramDesc_sFutures_ForwardPriceIncomeYieldAssetPrice
        '
        PramDesc_sFutures_ForwardPriceIncomeYieldAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sFutures_ForwardPriceIncomeYieldRiskFreeRate
        '
        PramDesc_sFutures_ForwardPriceIncomeYieldRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardPriceIncomeYieldTimeToMaturity
        '
        PramDesc_sFutures_ForwardPriceIncomeYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardPriceIncomeYieldIncomeYield
        '
        PramDesc_sFutures_ForwardPriceIncomeYieldIncomeYield.ParameterName = "IncomeYield"
        '
        'PramDesc_sFutures_ForwardValuationAgreedForwardPrice
        '
        PramDesc_sFutures_ForwardValuationAgreedForwardPrice.ParameterName = "AgreedForwardPrice"
        '
        'PramDesc_sFutures_ForwardValuationAssetPrice
        '
        PramDesc_sFutures_ForwardValuationAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sFutures_ForwardValuationRiskFreeRate
        '
        PramDesc_sFutures_ForwardValuationRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardValuationTimeToMaturity
        '
        PramDesc_sFutures_ForwardValuationTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardValuationIsLong
        '
        PramDesc_sFutures_ForwardValuationIsLong.ParameterName = "IsLong"
        '
        'PramDesc_sFutures_ForwardValuationIncomeYieldAgreedForwardPrice
        '
        PramDesc_sFutures_ForwardValuationIncomeYieldAgreedForwardPrice.ParameterName = "AgreedForwardPrice"
        '
        'PramDesc_sFutures_ForwardValuationIncomeYieldAssetPrice
        '
        PramDesc_sFutures_ForwardValuationIncomeYieldAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sFutures_ForwardValuationIncomeYieldRiskFreeRate
        '
        PramDesc_sFutures_ForwardValuationIncomeYieldRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardValuationIncomeYieldTimeToMaturity
        '
        PramDesc_sFutures_ForwardValuationIncomeYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardValuationIncomeYieldIncomeYield
        '
        PramDesc_sFutures_ForwardValuationIncomeYieldIncomeYield.ParameterName = "IncomeYield"
        '
        'PramDesc_sFutures_ForwardValuationIncomeYieldIsLong
        '
        PramDesc_sFutures_ForwardValuationIncomeYieldIsLong.ParameterName = "IsLong"
        '
        'PramDesc_sFutures_ForwardValuationAgreedVsCurrentAgreedForwardPrice
        '
        PramDesc_sFutures_ForwardValuationAgreedVsCurrentAgreedForwardPrice.ParameterName = "AgreedForwardPrice"
        '
        'PramDesc_sFutures_ForwardValuationAgreedVsCurrentCurrentForwardPrice
        '
        PramDesc_sFutures_ForwardValuationAgreedVsCurrentCurrentForwardPrice.ParameterName = "CurrentForwardPrice"
        '
        'PramDesc_sFutures_ForwardValuationAgreedVsCurrentRiskFreeRate
        '
        PramDesc_sFutures_ForwardValuationAgreedVsCurrentRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardValuationAgreedVsCurrentTimeToMaturity
        '
        PramDesc_sFutures_ForwardValuationAgreedVsCurrentTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardValuationAgreedVsCurrentIsLong
        '
        PramDesc_sFutures_ForwardValuationAgreedVsCurrentIsLong.ParameterName = "IsLong"
        '
        'PramDesc_sFutures_ForwardValuationIncomePresentValueAgreedForwardPrice
        '
        PramDesc_sFutures_ForwardValuationIncomePresentValueAgreedForwardPrice.ParameterName = "AgreedForwardPrice"
        '
        'PramDesc_sFutures_ForwardValuationIncomePresentValueAssetPrice
        '
        PramDesc_sFutures_ForwardValuationIncomePresentValueAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sFutures_ForwardValuationIncomePresentValueRiskFreeRate
        '
        PramDesc_sFutures_ForwardValuationIncomePresentValueRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_ForwardValuationIncomePresentValueTimeToMaturity
        '
        PramDesc_sFutures_ForwardValuationIncomePresentValueTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sFutures_ForwardValuationIncomePresentValuePresentValueIncome
        '
        PramDesc_sFutures_ForwardValuationIncomePresentValuePresentValueIncome.ParameterName = "PresentValueIncome"
        '
        'PramDesc_sFutures_ForwardValuationIncomePresentValueIsLong
        '
        PramDesc_sFutures_ForwardValuationIncomePresentValueIsLong.ParameterName = "IsLong"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationNotional
        '
        PramDesc_sFutures_ForwardRateAgreementValuationNotional.ParameterName = "Notional"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationAgreedForwardRate_FirstToFinalMaturity
        '
        PramDesc_sFutures_ForwardRateAgreementValuationAgreedForwardRate_FirstToFinalMaturity.ParameterName = "AgreedForwardRate_FirstToFinalMaturity"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationCurrentForwardRate_FirstToFinalMaturity
        '
        PramDesc_sFutures_ForwardRateAgreementValuationCurrentForwardRate_FirstToFinalMaturity.ParameterName = "CurrentForwardRate_FirstToFinalMaturity"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationDaysToFirstMaturity
        '
        PramDesc_sFutures_ForwardRateAgreementValuationDaysToFirstMaturity.ParameterName = "DaysToFirstMaturity"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationDaysToFinalMaturity
        '
        PramDesc_sFutures_ForwardRateAgreementValuationDaysToFinalMaturity.ParameterName = "DaysToFinalMaturity"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationRiskFreeContinuousRate_TodayToFinalMaturity
        '
        PramDesc_sFutures_ForwardRateAgreementValuationRiskFreeContinuousRate_TodayToFinalMaturity.ParameterName = "RiskFreeContinuousRate_TodayToFinalMaturity"
        '
        'PramDesc_sFutures_ForwardRateAgreementValuationIsReceivingFloatingPayingFixed
        '
        PramDesc_sFutures_ForwardRateAgreementValuationIsReceivingFloatingPayingFixed.ParameterName = "IsReceivingFloatingPayingFixed"
        '
        'PramDesc_sFutures_EurodollarFutureProfitNumberOfContracts
        '
        PramDesc_sFutures_EurodollarFutureProfitNumberOfContracts.ParameterName = "NumberOfContracts"
        '
        'PramDesc_sFutures_EurodollarFutureProfitAgreedForwardRate
        '
        PramDesc_sFutures_EurodollarFutureProfitAgreedForwardRate.ParameterName = "AgreedForwardRate"
        '
        'PramDesc_sFutures_EurodollarFutureProfitCurrentForwardRate
        '
        PramDesc_sFutures_EurodollarFutureProfitCurrentForwardRate.ParameterName = "CurrentForwardRate"
        '
        'PramDesc_sFutures_EurodollarFutureProfitIsLong
        '
        PramDesc_sFutures_EurodollarFutureProfitIsLong.ParameterName = "IsLong"
        '
        'PramDesc_sFutures_FuturesPriceTBondFutureDaysToMaturity
        '
        PramDesc_sFutures_FuturesPriceTBondFutureDaysToMaturity.ParameterName = "FutureDaysToMaturity"
        '
        'PramDesc_sFutures_FuturesPriceTBondRiskFreeRate
        '
        PramDesc_sFutures_FuturesPriceTBondRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDConversionFactor
        '
        PramDesc_sFutures_FuturesPriceTBondCTDConversionFactor.ParameterName = "CTDConversionFactor"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDDaysFromPreviousCoupon
        '
        PramDesc_sFutures_FuturesPriceTBondCTDDaysFromPreviousCoupon.ParameterName = "CTDDaysFromPreviousCoupon"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenNextCouponAndFutureMaturity
        '
        PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenNextCouponAndFutureMaturity.ParameterName = "CTDDaysBetweenNextCouponAndFutureMaturity"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenCoupons
        '
        PramDesc_sFutures_FuturesPriceTBondCTDDaysBetweenCoupons.ParameterName = "CTDDaysBetweenCoupons"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDCurrentQuotedPrice
        '
        PramDesc_sFutures_FuturesPriceTBondCTDCurrentQuotedPrice.ParameterName = "CTDCurrentQuotedPrice"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDYield
        '
        PramDesc_sFutures_FuturesPriceTBondCTDYield.ParameterName = "CTDYield"
        '
        'PramDesc_sFutures_FuturesPriceTBondCTDFaceValue
        '
        PramDesc_sFutures_FuturesPriceTBondCTDFaceValue.ParameterName = "CTDFaceValue"
        '
        'PramDesc_sFutures_FuturesValuationTBondAgreedFuturesPrice
        '
        PramDesc_sFutures_FuturesValuationTBondAgreedFuturesPrice.ParameterName = "AgreedFuturesPrice"
        '
        'PramDesc_sFutures_FuturesValuationTBondFutureDaysToMaturity
        '
        PramDesc_sFutures_FuturesValuationTBondFutureDaysToMaturity.ParameterName = "FutureDaysToMaturity"
        '
        'PramDesc_sFutures_FuturesValuationTBondRiskFreeRate
        '
        PramDesc_sFutures_FuturesValuationTBondRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDConversionFactor
        '
        PramDesc_sFutures_FuturesValuationTBondCTDConversionFactor.ParameterName = "CTDConversionFactor"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDDaysFromPreviousCoupon
        '
        PramDesc_sFutures_FuturesValuationTBondCTDDaysFromPreviousCoupon.ParameterName = "CTDDaysFromPreviousCoupon"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenNextCouponAndFutureMaturity
        '
        PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenNextCouponAndFutureMaturity.ParameterName = "CTDDaysBetweenNextCouponAndFutureMaturity"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenCoupons
        '
        PramDesc_sFutures_FuturesValuationTBondCTDDaysBetweenCoupons.ParameterName = "CTDDaysBetweenCoupons"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDCurrentQuotedPrice
        '
        PramDesc_sFutures_FuturesValuationTBondCTDCurrentQuotedPrice.ParameterName = "CTDCurrentQuotedPrice"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDYield
        '
        PramDesc_sFutures_FuturesValuationTBondCTDYield.ParameterName = "CTDYield"
        '
        'PramDesc_sFutures_FuturesValuationTBondCTDFaceValue
        '
        PramDesc_sFutures_FuturesValuationTBondCTDFaceValue.ParameterName = "CTDFaceValue"
        '
        'PramDesc_sInterestRatesVasicek_PriceZeroCouponBondSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesVasicek_PriceZeroCouponBondSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesVasicek_PriceZeroCouponBondLongTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_PriceZeroCouponBondLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_PriceZeroCouponBondVolatility
        '
        PramDesc_sInterestRatesVasicek_PriceZeroCouponBondVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sInterestRatesVasicek_PriceZeroCouponBondCurrentShortTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_PriceZeroCouponBondCurrentShortTermInterestRate.ParameterName = "CurrentShortTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesVasicek_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesVasicek_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesVasicek_PRICESInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesVasicek_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesVasicek_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesVasicek_PRICESSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesVasicek_PRICESSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesVasicek_PRICESLongTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_PRICESLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_PRICESVolatility
        '
        PramDesc_sInterestRatesVasicek_PRICESVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sInterestRatesVasicek_PRICESCurrentShortTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_PRICESCurrentShortTermInterestRate.ParameterName = "CurrentShortTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_SpotYieldSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesVasicek_SpotYieldSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesVasicek_SpotYieldLongTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_SpotYieldLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_SpotYieldVolatility
        '
        PramDesc_sInterestRatesVasicek_SpotYieldVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sInterestRatesVasicek_SpotYieldCurrentShortTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_SpotYieldCurrentShortTermInterestRate.ParameterName = "CurrentShortTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesVasicek_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesVasicek_RANDSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesVasicek_RANDSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesVasicek_RANDLongTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_RANDLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_RANDVolatility
        '
        PramDesc_sInterestRatesVasicek_RANDVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sInterestRatesVasicek_RANDLastShortTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_RANDLastShortTermInterestRate.ParameterName = "LastShortTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_RANDTimeInterval
        '
        PramDesc_sInterestRatesVasicek_RANDTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesVasicek_RANDUniformRandom
        '
        PramDesc_sInterestRatesVasicek_RANDUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sInterestRatesVasicek_FITHistoricalShortTermInterestRate
        '
        PramDesc_sInterestRatesVasicek_FITHistoricalShortTermInterestRate.ParameterName = "HistoricalShortTermInterestRate"
        '
        'PramDesc_sInterestRatesVasicek_FITTimeInterval
        '
        PramDesc_sInterestRatesVasicek_FITTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesCIR_PriceZeroCouponBondSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesCIR_PriceZeroCouponBondSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesCIR_PriceZeroCouponBondLongTermInterestRate
        '
        PramDesc_sInterestRatesCIR_PriceZeroCouponBondLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_PriceZeroCouponBondSigma
        '
        PramDesc_sInterestRatesCIR_PriceZeroCouponBondSigma.ParameterName = "Sigma"
        '
        'PramDesc_sInterestRatesCIR_PriceZeroCouponBondCurrentShortTermInterestRate
        '
        PramDesc_sInterestRatesCIR_PriceZeroCouponBondCurrentShortTermInterestRate.ParameterName = "CurrentShortTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesCIR_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesCIR_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesCIR_PRICESInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesCIR_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesCIR_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesCIR_PRICESSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesCIR_PRICESSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesCIR_PRICESLongTermInterestRate
        '
        PramDesc_sInterestRatesCIR_PRICESLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_PRICESSigma
        '
        PramDesc_sInterestRatesCIR_PRICESSigma.ParameterName = "Sigma"
        '
        'PramDesc_sInterestRatesCIR_PRICESCurrentShortTermInterestRate
        '
        PramDesc_sInterestRatesCIR_PRICESCurrentShortTermInterestRate.ParameterName = "CurrentShortTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_SpotYieldSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesCIR_SpotYieldSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesCIR_SpotYieldLongTermInterestRate
        '
        PramDesc_sInterestRatesCIR_SpotYieldLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_SpotYieldSigma
        '
        PramDesc_sInterestRatesCIR_SpotYieldSigma.ParameterName = "Sigma"
        '
        'PramDesc_sInterestRatesCIR_SpotYieldCurrentShortTermInterestRate
        '
        PramDesc_sInterestRatesCIR_SpotYieldCurrentShortTermInterestRate.ParameterName = "CurrentShortTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesCIR_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesCIR_RANDSpeedOfMeanReversion
        '
        PramDesc_sInterestRatesCIR_RANDSpeedOfMeanReversion.ParameterName = "SpeedOfMeanReversion"
        '
        'PramDesc_sInterestRatesCIR_RANDLongTermInterestRate
        '
        PramDesc_sInterestRatesCIR_RANDLongTermInterestRate.ParameterName = "LongTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_RANDSigma
        '
        PramDesc_sInterestRatesCIR_RANDSigma.ParameterName = "Sigma"
        '
        'PramDesc_sInterestRatesCIR_RANDLastShortTermInterestRate
        '
        PramDesc_sInterestRatesCIR_RANDLastShortTermInterestRate.ParameterName = "LastShortTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_RANDTimeInterval
        '
        PramDesc_sInterestRatesCIR_RANDTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesCIR_RANDUniformRandom
        '
        PramDesc_sInterestRatesCIR_RANDUniformRandom.ParameterName = "UniformRandom"
        '
        'PramDesc_sInterestRatesCIR_FITHistoricalShortTermInterestRate
        '
        PramDesc_sInterestRatesCIR_FITHistoricalShortTermInterestRate.ParameterName = "HistoricalShortTermInterestRate"
        '
        'PramDesc_sInterestRatesCIR_FITTimeInterval
        '
        PramDesc_sInterestRatesCIR_FITTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesSvensson_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldbeta0
        '
        PramDesc_sInterestRatesSvensson_SpotYieldbeta0.ParameterName = "beta0"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldbeta1
        '
        PramDesc_sInterestRatesSvensson_SpotYieldbeta1.ParameterName = "beta1"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldbeta2
        '
        PramDesc_sInterestRatesSvensson_SpotYieldbeta2.ParameterName = "beta2"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldbeta3
        '
        PramDesc_sInterestRatesSvensson_SpotYieldbeta3.ParameterName = "beta3"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldtau1
        '
        PramDesc_sInterestRatesSvensson_SpotYieldtau1.ParameterName = "tau1"
        '
        'PramDesc_sInterestRatesSvensson_SpotYieldtau2
        '
        PramDesc_sInterestRatesSvensson_SpotYieldtau2.ParameterName = "tau2"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta0
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta0.ParameterName = "beta0"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta1
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta1.ParameterName = "beta1"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta2
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta2.ParameterName = "beta2"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta3
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondbeta3.ParameterName = "beta3"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau1
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau1.ParameterName = "tau1"
        '
        'PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau2
        '
        PramDesc_sInterestRatesSvensson_PriceZeroCouponBondtau2.ParameterName = "tau2"
        '
        'PramDesc_sInterestRatesSvensson_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesSvensson_PRICESInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesSvensson_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesSvensson_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesSvensson_PRICESbeta0
        '
        PramDesc_sInterestRatesSvensson_PRICESbeta0.ParameterName = "beta0"
        '
        'PramDesc_sInterestRatesSvensson_PRICESbeta1
        '
        PramDesc_sInterestRatesSvensson_PRICESbeta1.ParameterName = "beta1"
        '
        'PramDesc_sInterestRatesSvensson_PRICESbeta2
        '
        PramDesc_sInterestRatesSvensson_PRICESbeta2.ParameterName = "beta2"
        '
        'PramDesc_sInterestRatesSvensson_PRICESbeta3
        '
        PramDesc_sInterestRatesSvensson_PRICESbeta3.ParameterName = "beta3"
        '
        'PramDesc_sInterestRatesSvensson_PRICEStau1
        '
        PramDesc_sInterestRatesSvensson_PRICEStau1.ParameterName = "tau1"
        '
        'PramDesc_sInterestRatesSvensson_PRICEStau2
        '
        PramDesc_sInterestRatesSvensson_PRICEStau2.ParameterName = "tau2"
        '
        'PramDesc_sInterestRatesSvensson_FITInstrumentPrices
        '
        PramDesc_sInterestRatesSvensson_FITInstrumentPrices.ParameterName = "InstrumentPrices"
        '
        'PramDesc_sInterestRatesSvensson_FITInstrumentCashFlows
        '
        PramDesc_sInterestRatesSvensson_FITInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesSvensson_FITTimeCashFlows
        '
        PramDesc_sInterestRatesSvensson_FITTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesNelsonSiegel_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesNelsonSiegel_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta0
        '
        PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta0.ParameterName = "beta0"
        '
        'PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta1
        '
        PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta1.ParameterName = "beta1"
        '
        'PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta2
        '
        PramDesc_sInterestRatesNelsonSiegel_SpotYieldbeta2.ParameterName = "beta2"
        '
        'PramDesc_sInterestRatesNelsonSiegel_SpotYieldtau
        '
        PramDesc_sInterestRatesNelsonSiegel_SpotYieldtau.ParameterName = "tau"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta0
        '
        PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta0.ParameterName = "beta0"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta1
        '
        PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta1.ParameterName = "beta1"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta2
        '
        PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondbeta2.ParameterName = "beta2"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondtau
        '
        PramDesc_sInterestRatesNelsonSiegel_PriceZeroCouponBondtau.ParameterName = "tau"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesNelsonSiegel_PRICESInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesNelsonSiegel_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PRICESbeta0
        '
        PramDesc_sInterestRatesNelsonSiegel_PRICESbeta0.ParameterName = "beta0"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PRICESbeta1
        '
        PramDesc_sInterestRatesNelsonSiegel_PRICESbeta1.ParameterName = "beta1"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PRICESbeta2
        '
        PramDesc_sInterestRatesNelsonSiegel_PRICESbeta2.ParameterName = "beta2"
        '
        'PramDesc_sInterestRatesNelsonSiegel_PRICEStau
        '
        PramDesc_sInterestRatesNelsonSiegel_PRICEStau.ParameterName = "tau"
        '
        'PramDesc_sInterestRatesNelsonSiegel_FITInstrumentPrices
        '
        PramDesc_sInterestRatesNelsonSiegel_FITInstrumentPrices.ParameterName = "InstrumentPrices"
        '
        'PramDesc_sInterestRatesNelsonSiegel_FITInstrumentCashFlows
        '
        PramDesc_sInterestRatesNelsonSiegel_FITInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesNelsonSiegel_FITTimeCashFlows
        '
        PramDesc_sInterestRatesNelsonSiegel_FITTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesHJM_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesHJM_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesHJM_PriceZeroCouponBondDriftAndVolatilitiesMatrix
        '
        PramDesc_sInterestRatesHJM_PriceZeroCouponBondDriftAndVolatilitiesMatrix.ParameterName = "DriftAndVolatilitiesMatrix"
        '
        'PramDesc_sInterestRatesHJM_PriceZeroCouponBondTenorVector
        '
        PramDesc_sInterestRatesHJM_PriceZeroCouponBondTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesHJM_PriceZeroCouponBondCurrentForwardYieldCurve
        '
        PramDesc_sInterestRatesHJM_PriceZeroCouponBondCurrentForwardYieldCurve.ParameterName = "CurrentForwardYieldCurve"
        '
        'PramDesc_sInterestRatesHJM_PriceZeroCouponBondTimeInterval
        '
        PramDesc_sInterestRatesHJM_PriceZeroCouponBondTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesHJM_PRICESsInterestRatesHJM_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesHJM_PRICESsInterestRatesHJM_PRICESInstrumentCashFlows.ParameterName = "sInterestRatesHJM_PRICESInstrumentCashFlows"
        '
        'PramDesc_sInterestRatesHJM_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesHJM_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesHJM_PRICESDriftAndVolatilitiesMatrix
        '
        PramDesc_sInterestRatesHJM_PRICESDriftAndVolatilitiesMatrix.ParameterName = "DriftAndVolatilitiesMatrix"
        '
        'PramDesc_sInterestRatesHJM_PRICESTenorVector
        '
        PramDesc_sInterestRatesHJM_PRICESTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesHJM_PRICESCurrentForwardYieldCurve
        '
        PramDesc_sInterestRatesHJM_PRICESCurrentForwardYieldCurve.ParameterName = "CurrentForwardYieldCurve"
        '
        'PramDesc_sInterestRatesHJM_PRICESTimeInterval
        '
        PramDesc_sInterestRatesHJM_PRICESTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesHJM_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesHJM_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesHJM_SpotYieldDriftAndVolatilitiesMatrix
        '
        PramDesc_sInterestRatesHJM_SpotYieldDriftAndVolatilitiesMatrix.ParameterName = "DriftAndVolatilitiesMatrix"
        '
        'PramDesc_sInterestRatesHJM_SpotYieldTenorVector
        '
        PramDesc_sInterestRatesHJM_SpotYieldTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesHJM_SpotYieldCurrentForwardYieldCurve
        '
        PramDesc_sInterestRatesHJM_SpotYieldCurrentForwardYieldCurve.ParameterName = "CurrentForwardYieldCurve"
        '
        'PramDesc_sInterestRatesHJM_SpotYieldTimeInterval
        '
        PramDesc_sInterestRatesHJM_SpotYieldTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesHJM_RANDDriftAndVolatilitiesMatrix
        '
        PramDesc_sInterestRatesHJM_RANDDriftAndVolatilitiesMatrix.ParameterName = "DriftAndVolatilitiesMatrix"
        '
        'PramDesc_sInterestRatesHJM_RANDTenorVector
        '
        PramDesc_sInterestRatesHJM_RANDTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesHJM_RANDLastForwardYieldCurve
        '
        PramDesc_sInterestRatesHJM_RANDLastForwardYieldCurve.ParameterName = "LastForwardYieldCurve"
        '
        'PramDesc_sInterestRatesHJM_RANDTimeInterval
        '
        PramDesc_sInterestRatesHJM_RANDTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesHJM_RANDUniformRandom1
        '
        PramDesc_sInterestRatesHJM_RANDUniformRandom1.ParameterName = "UniformRandom1"
        '
        'PramDesc_sInterestRatesHJM_RANDUniformRandom2
        '
        PramDesc_sInterestRatesHJM_RANDUniformRandom2.ParameterName = "UniformRandom2"
        '
        'PramDesc_sInterestRatesHJM_RANDUniformRandom3
        '
        PramDesc_sInterestRatesHJM_RANDUniformRandom3.ParameterName = "UniformRandom3"
        '
        'PramDesc_sInterestRatesHJM_FITHistoricalForwardYieldCurves
        '
        PramDesc_sInterestRatesHJM_FITHistoricalForwardYieldCurves.ParameterName = "HistoricalForwardYieldCurves"
        '
        'PramDesc_sInterestRatesHJM_FITTenorVector
        '
        PramDesc_sInterestRatesHJM_FITTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesHJM_FITTimeInterval
        '
        PramDesc_sInterestRatesHJM_FITTimeInterval.ParameterName = "TimeInterval"
        '
        'PramDesc_sInterestRatesCubicSpline_FITBootstrappedSpotYieldVector
        '
        PramDesc_sInterestRatesCubicSpline_FITBootstrappedSpotYieldVector.ParameterName = "BootstrappedSpotYieldVector"
        '
        'PramDesc_sInterestRatesCubicSpline_FITTenorVector
        '
        PramDesc_sInterestRatesCubicSpline_FITTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesCubicSpline_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesCubicSpline_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesCubicSpline_SpotYieldCubicSplineFittedParameters
        '
        PramDesc_sInterestRatesCubicSpline_SpotYieldCubicSplineFittedParameters.ParameterName = "CubicSplineFittedParameters"
        '
        'PramDesc_sInterestRatesCubicSpline_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesCubicSpline_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesCubicSpline_PriceZeroCouponBondCubicSplineFittedParameters
        '
        PramDesc_sInterestRatesCubicSpline_PriceZeroCouponBondCubicSplineFittedParameters.ParameterName = "CubicSplineFittedParameters"
        '
        'PramDesc_sInterestRatesCubicSpline_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesCubicSpline_PRICESInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesCubicSpline_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesCubicSpline_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesCubicSpline_PRICESCubicSplineFittedParameters
        '
        PramDesc_sInterestRatesCubicSpline_PRICESCubicSplineFittedParameters.ParameterName = "CubicSplineFittedParameters"
        '
        'PramDesc_sInterestRatesFlatForward_SpotYieldTimeToMaturity
        '
        PramDesc_sInterestRatesFlatForward_SpotYieldTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesFlatForward_SpotYieldBootstrappedForwardYieldVector
        '
        PramDesc_sInterestRatesFlatForward_SpotYieldBootstrappedForwardYieldVector.ParameterName = "BootstrappedForwardYieldVector"
        '
        'PramDesc_sInterestRatesFlatForward_SpotYieldTenorVector
        '
        PramDesc_sInterestRatesFlatForward_SpotYieldTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTimeToMaturity
        '
        PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondBootstrappedForwardYieldVector
        '
        PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondBootstrappedForwardYieldVector.ParameterName = "BootstrappedForwardYieldVector"
        '
        'PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTenorVector
        '
        PramDesc_sInterestRatesFlatForward_PriceZeroCouponBondTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesFlatForward_PRICESInstrumentCashFlows
        '
        PramDesc_sInterestRatesFlatForward_PRICESInstrumentCashFlows.ParameterName = "InstrumentCashFlows"
        '
        'PramDesc_sInterestRatesFlatForward_PRICESTimeCashFlows
        '
        PramDesc_sInterestRatesFlatForward_PRICESTimeCashFlows.ParameterName = "TimeCashFlows"
        '
        'PramDesc_sInterestRatesFlatForward_PRICESBootstrappedForwardYieldVector
        '
        PramDesc_sInterestRatesFlatForward_PRICESBootstrappedForwardYieldVector.ParameterName = "BootstrappedForwardYieldVector"
        '
        'PramDesc_sInterestRatesFlatForward_PRICESTenorVector
        '
        PramDesc_sInterestRatesFlatForward_PRICESTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToSpotForwardYieldVector
        '
        PramDesc_sInterestRatesConvert_ForwardToSpotForwardYieldVector.ParameterName = "ForwardYieldVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToSpotTenorVector
        '
        PramDesc_sInterestRatesConvert_ForwardToSpotTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToSpotContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_ForwardToSpotContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_SpotToForwardSpotYieldVector
        '
        PramDesc_sInterestRatesConvert_SpotToForwardSpotYieldVector.ParameterName = "SpotYieldVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToForwardTenorVector
        '
        PramDesc_sInterestRatesConvert_SpotToForwardTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToForwardContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_SpotToForwardContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_ForwardToDiscountFactorForwardYieldVector
        '
        PramDesc_sInterestRatesConvert_ForwardToDiscountFactorForwardYieldVector.ParameterName = "ForwardYieldVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToDiscountFactorTenorVector
        '
        PramDesc_sInterestRatesConvert_ForwardToDiscountFactorTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToDiscountFactorContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_ForwardToDiscountFactorContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_SpotToDiscountFactorSpotYieldVector
        '
        PramDesc_sInterestRatesConvert_SpotToDiscountFactorSpotYieldVector.ParameterName = "SpotYieldVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToDiscountFactorTenorVector
        '
        PramDesc_sInterestRatesConvert_SpotToDiscountFactorTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToDiscountFactorContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_SpotToDiscountFactorContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToSpotDiscountFactorsVector
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToSpotDiscountFactorsVector.ParameterName = "DiscountFactorsVector"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToSpotTenorVector
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToSpotTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToSpotContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToSpotContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToForwardDiscountFactorsVector
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToForwardDiscountFactorsVector.ParameterName = "DiscountFactorsVector"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToForwardTenorVector
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToForwardTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToForwardContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToForwardContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactorDiscountFactorsVector
        '
        PramDesc_sInterestRatesConvert_DiscountFactorToAccumulationFactorDiscountFactorsVector.ParameterName = "DiscountFactorsVector"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactorAccumulationFactorsVector
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToDiscountFactorAccumulationFactorsVector.ParameterName = "AccumulationFactorsVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToAccumulationFactorSpotYieldVector
        '
        PramDesc_sInterestRatesConvert_SpotToAccumulationFactorSpotYieldVector.ParameterName = "SpotYieldVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToAccumulationFactorTenorVector
        '
        PramDesc_sInterestRatesConvert_SpotToAccumulationFactorTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_SpotToAccumulationFactorContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_SpotToAccumulationFactorContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorForwardYieldVector
        '
        PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorForwardYieldVector.ParameterName = "ForwardYieldVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorTenorVector
        '
        PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_ForwardToAccumulationFactorContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToSpotAccumulationFactorsVector
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToSpotAccumulationFactorsVector.ParameterName = "AccumulationFactorsVector"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToSpotTenorVector
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToSpotTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToSpotContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToSpotContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToForwardAccumulationFactorsVector
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToForwardAccumulationFactorsVector.ParameterName = "AccumulationFactorsVector"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToForwardTenorVector
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToForwardTenorVector.ParameterName = "TenorVector"
        '
        'PramDesc_sInterestRatesConvert_AccumulationFactorToForwardContinuousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_AccumulationFactorToForwardContinuousCompoundedReturns.ParameterName = "ContinuousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturnsContinousCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_ContinuousToSimpleCompoundedReturnsContinousCompoundedReturns.ParameterName = "ContinousCompoundedReturns"
        '
        'PramDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturnsSimpleCompoundedReturns
        '
        PramDesc_sInterestRatesConvert_SimpleToContinuousCompoundedReturnsSimpleCompoundedReturns.ParameterName = "SimpleCompoundedReturns"
        '
        'PramDesc_sOptions_BlackScholesCallOrPut
        '
        PramDesc_sOptions_BlackScholesCallOrPut.ParameterName = "CallOrPut"
        '
        'PramDesc_sOptions_BlackScholesAssetPrice
        '
        PramDesc_sOptions_BlackScholesAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sOptions_BlackScholesStrikePrice_
        '
        PramDesc_sOptions_BlackScholesStrikePrice_.ParameterName = "StrikePrice_"
        '
        'PramDesc_sOptions_BlackScholesTimeToMaturity
        '
        PramDesc_sOptions_BlackScholesTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sOptions_BlackScholesRiskFreeRate
        '
        PramDesc_sOptions_BlackScholesRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sOptions_BlackScholesVolatility
        '
        PramDesc_sOptions_BlackScholesVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sOptions_Merton73CallOrPut
        '
        PramDesc_sOptions_Merton73CallOrPut.ParameterName = "CallOrPut"
        '
        'PramDesc_sOptions_Merton73AssetPrice
        '
        PramDesc_sOptions_Merton73AssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sOptions_Merton73StrikePrice_
        '
        PramDesc_sOptions_Merton73StrikePrice_.ParameterName = "StrikePrice_"
        '
        'PramDesc_sOptions_Merton73TimeToMaturity
        '
        PramDesc_sOptions_Merton73TimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sOptions_Merton73RiskFreeRate
        '
        PramDesc_sOptions_Merton73RiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sOptions_Merton73DividendYield
        '
        PramDesc_sOptions_Merton73DividendYield.ParameterName = "DividendYield"
        '
        'PramDesc_sOptions_Merton73Volatility
        '
        PramDesc_sOptions_Merton73Volatility.ParameterName = "Volatility"
        '
        'PramDesc_sOptions_Black76CallOrPut
        '
        PramDesc_sOptions_Black76CallOrPut.ParameterName = "CallOrPut"
        '
        'PramDesc_sOptions_Black76FuturesPrice
        '
        PramDesc_sOptions_Black76FuturesPrice.ParameterName = "FuturesPrice"
        '
        'PramDesc_sOptions_Black76StrikePrice_
        '
        PramDesc_sOptions_Black76StrikePrice_.ParameterName = "StrikePrice_"
        '
        'PramDesc_sOptions_Black76TimeToMaturity
        '
        PramDesc_sOptions_Black76TimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sOptions_Black76RiskFreeRate
        '
        PramDesc_sOptions_Black76RiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sOptions_Black76Volatility
        '
        PramDesc_sOptions_Black76Volatility.ParameterName = "Volatility"
        '
        'PramDesc_sOptions_GarmanKolhagenCallOrPut
        '
        PramDesc_sOptions_GarmanKolhagenCallOrPut.ParameterName = "CallOrPut"
        '
        'PramDesc_sOptions_GarmanKolhagenCurrentExchangeRate_DomesticPerForeign
        '
        PramDesc_sOptions_GarmanKolhagenCurrentExchangeRate_DomesticPerForeign.ParameterName = "CurrentExchangeRate_DomesticPerForeign"
        '
        'PramDesc_sOptions_GarmanKolhagenStrikeExchangeRate_
        '
        PramDesc_sOptions_GarmanKolhagenStrikeExchangeRate_.ParameterName = "StrikeExchangeRate_"
        '
        'PramDesc_sOptions_GarmanKolhagenTimeToMaturity
        '
        PramDesc_sOptions_GarmanKolhagenTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sOptions_GarmanKolhagenDomesticRiskFreeRate
        '
        PramDesc_sOptions_GarmanKolhagenDomesticRiskFreeRate.ParameterName = "DomesticRiskFreeRate"
        '
        'PramDesc_sOptions_GarmanKolhagenForeignRiskFreeRate
        '
        PramDesc_sOptions_GarmanKolhagenForeignRiskFreeRate.ParameterName = "ForeignRiskFreeRate"
        '
        'PramDesc_sOptions_GarmanKolhagenVolatility
        '
        PramDesc_sOptions_GarmanKolhagenVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesCallOrPut
        '
        PramDesc_sOptions_GeneralizedBlackScholesCallOrPut.ParameterName = "CallOrPut"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesAssetPrice
        '
        PramDesc_sOptions_GeneralizedBlackScholesAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesStrikePrice
        '
        PramDesc_sOptions_GeneralizedBlackScholesStrikePrice.ParameterName = "StrikePrice"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesTimeToMaturity
        '
        PramDesc_sOptions_GeneralizedBlackScholesTimeToMaturity.ParameterName = "TimeToMaturity"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesRiskFreeRate
        '
        PramDesc_sOptions_GeneralizedBlackScholesRiskFreeRate.ParameterName = "RiskFreeRate"
        '
        'PramDesc_sOptions_GeneralizedBlackScholes_CostOfCarry
        '
        PramDesc_sOptions_GeneralizedBlackScholes_CostOfCarry.ParameterName = "_CostOfCarry"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesVolatility
        '
        PramDesc_sOptions_GeneralizedBlackScholesVolatility.ParameterName = "Volatility"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesDeltaCallOrPut
        '
        PramDesc_sOptions_GeneralizedBlackScholesDeltaCallOrPut.ParameterName = "CallOrPut"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesDeltaAssetPrice
        '
        PramDesc_sOptions_GeneralizedBlackScholesDeltaAssetPrice.ParameterName = "AssetPrice"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesDeltaStrikePrice
        '
        PramDesc_sOptions_GeneralizedBlackScholesDeltaStrikePrice.ParameterName = "StrikePrice"
        '
        'PramDesc_sOptions_GeneralizedBlackScholesDeltaTimeToMaturity
        '
        PramDesc_sOptions_GeneralizedBlackScholesDeltaTimeToMaturity.ParameterName = "TimeToMaturity"

    End Sub
End Class
