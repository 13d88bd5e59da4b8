Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Component Designer generated code."

    Private Sub InitializeComponentPart11()

        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sGetYahooCurrentQuote)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sGetYahooHistoricalQuotes)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sCalendarNames)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sCalendarWeekdayHolidays)
        SAFE_General.FunctionDescriptors.Add(FunDesc_sExcelOptions_IsDate1904)
        SAFE_General.FunctionDescriptors.Add(FunDesc_sExcelOptions_FormulaSeparator)
        SAFE_General.FunctionDescriptors.Add(FunDesc_sExcelOptions_RowArraySeparator)
        SAFE_General.FunctionDescriptors.Add(FunDesc_sExcelOptions_ColumnArraySeparator)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sBusinessDaysBetween)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sIsBusinessDay)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfBusinessDaysSince)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfBusinessDaysBetween)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfFirstBusinessDayInMonth)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfFirstBusinessDayOnOrAfterDayN)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfFirstBusinessDayOnOrBeforeDayN)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfFirstBusinessDayInQuarter)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfFirstBusinessDayInYear)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfLastBusinessDayInMonth)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfLastBusinessDayInQuarter)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sSequenceOfLastBusinessDayInYear)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sBusinessDaysAfter)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_Markowitz)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_Markowitz2)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MarkowitzMinimumVariance)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MarkowitzTangency)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_EfficientFrontierMarkowitz)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MeanVariance)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_EfficientFrontierMeanCVaR)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MeanCVaR)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MeanCVaRMinimumCVaR)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MeanCVaRTangency)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MeanCVaR2)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_Return)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_Mean)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_Variance)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_StandardDeviation)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_Risk)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_ValueAtRiskParametricNormal)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_CVaRHistorical)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_CVaRHistoricalIndividualAsset)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_MeanBlackAndLitterman)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_CovarianceBlackAndLitterman)

        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sForwardStepwiseRegression_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sForwardStepwiseRegression_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sBackwardStepwiseRegression_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sBackwardStepwiseRegression_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_PoissonLog_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sMachineLearning_ComputeKernel)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sMachineLearning_SupportVectorMachine_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sMachineLearning_SupportVectorMachine_Predicted)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sMachineLearning_SupportVectorRegression_Model)
        SAFE_Econometrics.FunctionDescriptors.Add(FunDesc_sMachineLearning_SupportVectorRegression_Predicted)

        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_Exponential)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_Power)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_GeneralizedLog)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_Quadratic)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_DoubleExponential)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside)
        SAFE_Financial.FunctionDescriptors.Add(FunDesc_sPortfolio_UtilityFunction_ProspectTheory)

        FunDesc_sTimeSeries_CategoricalToNumerical.Description = "Transforms a categorical series in a set of dummy numerical series."
        FunDesc_sTimeSeries_CategoricalToNumerical.FunctionName = "sTimeSeries_CategoricalToNumerical"
        FunDesc_sTimeSeries_CategoricalToNumerical.ParameterDescriptors.Add(PramDesc_sTimeSeries_CategoricalToNumericalCategoricalTimeSeries)

        FunDesc_sOptimization_LinearProgramming.Description = "Solves a linear programming problem."
        FunDesc_sOptimization_LinearProgramming.FunctionName = "sOptimization_LinearProgramming"
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingMinimumOrMaximum)
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingObjectiveFunctionCoefficients)
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingRealOrRealPosOrIntOrIntPosVector)
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingLeftHandSideCoefficientsMatrix)
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingConstraintsSignsVector)
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingRightHandSideCoefficientsVector)
        FunDesc_sOptimization_LinearProgramming.ParameterDescriptors.Add(PramDesc_sOptimization_LinearProgrammingReturnOnlyOptimalVariables)

        FunDesc_sGetColorPalettesNames.Description = "Get all color palettes names for selected option."
        FunDesc_sGetColorPalettesNames.FunctionName = "sGetColorPalettesNames"
        FunDesc_sGetColorPalettesNames.ParameterDescriptors.Add(PramDesc_sGetColorPalettesNamesSequenceOrQualitativeOrDivergent)

        FunDesc_sGetColorPalette.Description = "Returns a matrix with the selected color palette RGB numbers."
        FunDesc_sGetColorPalette.FunctionName = "sGetColorPalette"
        FunDesc_sGetColorPalette.ParameterDescriptors.Add(PramDesc_sGetColorPaletteSequenceOrQualitativeOrDivergent)
        FunDesc_sGetColorPalette.ParameterDescriptors.Add(PramDesc_sGetColorPalettePaletteName)
        FunDesc_sGetColorPalette.ParameterDescriptors.Add(PramDesc_sGetColorPaletteNumberOfColors)

        FunDesc_sIndirectFunctionCall.Description = "Call a function by its name."
        FunDesc_sIndirectFunctionCall.FunctionName = "sIndirectFunctionCall"
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallfxname)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallx)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg1)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg2)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg3)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg4)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg5)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg6)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg7)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg8)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg9)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg10)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg11)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg12)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg13)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg14)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg15)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg16)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg17)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg18)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg19)
        FunDesc_sIndirectFunctionCall.ParameterDescriptors.Add(PramDesc_sIndirectFunctionCallarg20)

        FunDesc_sOptimizationUnivariate_GoldenSection.Description = "Optimize a univariate function (existing or written in VBA) using the Golden Section method."
        FunDesc_sOptimizationUnivariate_GoldenSection.FunctionName = "sOptimizationUnivariate_GoldenSection"
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionfxname)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionMinimum)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionlowerBound)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionupperBound)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg1)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg2)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg3)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg4)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg5)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg6)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg7)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg8)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg9)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg10)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg11)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg12)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg13)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg14)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg15)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg16)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg17)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg18)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg19)
        FunDesc_sOptimizationUnivariate_GoldenSection.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_GoldenSectionarg20)

        FunDesc_sOptimizationUnivariate_Brent.Description = "Optimize a univariate function (existing or written in VBA) using the Brent method."
        FunDesc_sOptimizationUnivariate_Brent.FunctionName = "sOptimizationUnivariate_Brent"
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentfxname)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_BrentMinimum)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_BrentlowerBound)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_BrentupperBound)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg1)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg2)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg3)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg4)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg5)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg6)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg7)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg8)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg9)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg10)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg11)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg12)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg13)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg14)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg15)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg16)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg17)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg18)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg19)
        FunDesc_sOptimizationUnivariate_Brent.ParameterDescriptors.Add(PramDesc_sOptimizationUnivariate_Brentarg20)

        FunDesc_sOptimizationMultivariate_NelderMead.Description = "Optimize an unconstrained multivariate function (existing or written in VBA) using the Nelder-Mead algorithm."
        FunDesc_sOptimizationMultivariate_NelderMead.FunctionName = "sOptimizationMultivariate_NelderMead"
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadfxname)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadInitialGuess)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadMinimum)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg1)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg2)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg3)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg4)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg5)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg6)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg7)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg8)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg9)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg10)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg11)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg12)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg13)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg14)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg15)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg16)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg17)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg18)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg19)
        FunDesc_sOptimizationMultivariate_NelderMead.ParameterDescriptors.Add(PramDesc_sOptimizationMultivariate_NelderMeadarg20)

        FunDesc_sFindAndReplace.Description = "Find a target text and replace by a new one. "
        FunDesc_sFindAndReplace.FunctionName = "sFindAndReplace"
        FunDesc_sFindAndReplace.ParameterDescriptors.Add(PramDesc_sFindAndReplaceTarget)
        FunDesc_sFindAndReplace.ParameterDescriptors.Add(PramDesc_sFindAndReplaceFindWhat)
        FunDesc_sFindAndReplace.ParameterDescriptors.Add(PramDesc_sFindAndReplaceReplaceBy)

        FunDesc_sIfRowToCol.Description = "Transpose to column if input is a row."
        FunDesc_sIfRowToCol.FunctionName = "sIfRowToCol"
        FunDesc_sIfRowToCol.ParameterDescriptors.Add(PramDesc_sIfRowToColMatrix)

        FunDesc_sGetStringBetweenCaracters.Description = "Returns a string contained within the delimiters specified in vector."
        FunDesc_sGetStringBetweenCaracters.FunctionName = "sGetStringBetweenCaracters"
        FunDesc_sGetStringBetweenCaracters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCaractersTargetString)
        FunDesc_sGetStringBetweenCaracters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCaractersCaracters)
        FunDesc_sGetStringBetweenCaracters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCaractersNumOccur)
        FunDesc_sGetStringBetweenCaracters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCaractersStartingFrom)

        FunDesc_sGetCharactersPositions.Description = "Returns the positions of the characters in the text."
        FunDesc_sGetCharactersPositions.FunctionName = "sGetCharactersPositions"
        FunDesc_sGetCharactersPositions.ParameterDescriptors.Add(PramDesc_sGetCharactersPositionsTargetString)
        FunDesc_sGetCharactersPositions.ParameterDescriptors.Add(PramDesc_sGetCharactersPositionsCaracters)

        FunDesc_sBelongsTo.Description = "Tells whether a given element belongs to a matrix."
        FunDesc_sBelongsTo.FunctionName = "sBelongsTo"
        FunDesc_sBelongsTo.ParameterDescriptors.Add(PramDesc_sBelongsToelement)
        FunDesc_sBelongsTo.ParameterDescriptors.Add(PramDesc_sBelongsToTargetSet)

        FunDesc_sStringSplit.Description = "Split the target string using the given delimiters."
        FunDesc_sStringSplit.FunctionName = "sStringSplit"
        FunDesc_sStringSplit.ParameterDescriptors.Add(PramDesc_sStringSplitStringToEval)
        FunDesc_sStringSplit.ParameterDescriptors.Add(PramDesc_sStringSplitdelimiters)

        FunDesc_sGetType.Description = "Returns the type of the selected range."
        FunDesc_sGetType.FunctionName = "sGetType"
        FunDesc_sGetType.ParameterDescriptors.Add(PramDesc_sGetTypearg)

        FunDesc_sIsExcelDefaultMissingValue.Description = "Tells whether the given value is the default missing value."
        FunDesc_sIsExcelDefaultMissingValue.FunctionName = "sIsExcelDefaultMissingValue"
        FunDesc_sIsExcelDefaultMissingValue.ParameterDescriptors.Add(PramDesc_sIsExcelDefaultMissingValuevalue)

        FunDesc_sIsNumber.Description = "Tells if the input is a number."
        FunDesc_sIsNumber.FunctionName = "sIsNumber"
        FunDesc_sIsNumber.ParameterDescriptors.Add(PramDesc_sIsNumbervalue)

        FunDesc_sIsEscalar.Description = "Tells if the input is an escalar."
        FunDesc_sIsEscalar.FunctionName = "sIsEscalar"
        FunDesc_sIsEscalar.ParameterDescriptors.Add(PramDesc_sIsEscalarMatrix)

        FunDesc_sIfEscalarToMatrix.Description = "Converts a escalar to a matrix with one row and one column."
        FunDesc_sIfEscalarToMatrix.FunctionName = "sIfEscalarToMatrix"
        FunDesc_sIfEscalarToMatrix.ParameterDescriptors.Add(PramDesc_sIfEscalarToMatrixMatrix)

        FunDesc_sEvaluate.Description = "Evaluate the formula contained in the given string."
        FunDesc_sEvaluate.FunctionName = "sEvaluate"
        FunDesc_sEvaluate.ParameterDescriptors.Add(PramDesc_sEvaluateFormulaToEvaluate)

        FunDesc_sGetFunctionDescription.Description = "Get the target function description."
        FunDesc_sGetFunctionDescription.FunctionName = "sGetFunctionDescription"
        FunDesc_sGetFunctionDescription.ParameterDescriptors.Add(PramDesc_sGetFunctionDescriptionfName)

        FunDesc_sGetFunctionSyntax.Description = "Get the target function sintax."
        FunDesc_sGetFunctionSyntax.FunctionName = "sGetFunctionSyntax"
        FunDesc_sGetFunctionSyntax.ParameterDescriptors.Add(PramDesc_sGetFunctionSyntaxfName)

        FunDesc_sGetParameterNames.Description = "Returns a vector with the target function parameters names."
        FunDesc_sGetParameterNames.FunctionName = "sGetParameterNames"
        FunDesc_sGetParameterNames.ParameterDescriptors.Add(PramDesc_sGetParameterNamesfName)

        FunDesc_sGetParameterDescriptions.Description = "Returns a vector with the target function parameters descriptions."
        FunDesc_sGetParameterDescriptions.FunctionName = "sGetParameterDescriptions"
        FunDesc_sGetParameterDescriptions.ParameterDescriptors.Add(PramDesc_sGetParameterDescriptionsfName)

        FunDesc_sGetFunctionName.Description = "Returns the name of function in the target cell."
        FunDesc_sGetFunctionName.FunctionName = "sGetFunctionName"
        FunDesc_sGetFunctionName.ParameterDescriptors.Add(PramDesc_sGetFunctionNameTargetCell)

        FunDesc_sGetFormula.Description = "Returns the formula of the function in the target cell."
        FunDesc_sGetFormula.FunctionName = "sGetFormula"
        FunDesc_sGetFormula.ParameterDescriptors.Add(PramDesc_sGetFormulaTargetCell)

        FunDesc_sGetColor.Description = "Returns the RGB color of the target cell."
        FunDesc_sGetColor.FunctionName = "sGetColor"
        FunDesc_sGetColor.ParameterDescriptors.Add(PramDesc_sGetColorTargetCell)

        FunDesc_sGetCallerParametersAddress.Description = "In VBA, returns the address of the given parameter of the calling function. "
        FunDesc_sGetCallerParametersAddress.FunctionName = "sGetCallerParametersAddress"
        FunDesc_sGetCallerParametersAddress.ParameterDescriptors.Add(PramDesc_sGetCallerParametersAddressParameterNumber)

        FunDesc_sGetCallerAddress.Description = "In VBA, returns the address of the calling function. "
        FunDesc_sGetCallerAddress.FunctionName = "sGetCallerAddress"
        FunDesc_sGetCallerAddress.ParameterDescriptors.Add(PramDesc_sGetCallerAddressA1Style)

        FunDesc_sGetCallerFormula.Description = "In VBA, returns the formula of the calling function. "
        FunDesc_sGetCallerFormula.FunctionName = "sGetCallerFormula"

        FunDesc_sTime.Description = "Returns the current time in millisseconds."
        FunDesc_sTime.FunctionName = "sTime"

        FunDesc_sComputationalTime.Description = "Computes the time spent to evaluate the target function a number n of times."
        FunDesc_sComputationalTime.FunctionName = "sComputationalTime"
        FunDesc_sComputationalTime.ParameterDescriptors.Add(PramDesc_sComputationalTimeTargetFormula)
        FunDesc_sComputationalTime.ParameterDescriptors.Add(PramDesc_sComputationalTimen)

        FunDesc_sIsEqual.Description = "Tells wheter the two given objects are equal."
        FunDesc_sIsEqual.FunctionName = "sIsEqual"
        FunDesc_sIsEqual.ParameterDescriptors.Add(PramDesc_sIsEqualA)
        FunDesc_sIsEqual.ParameterDescriptors.Add(PramDesc_sIsEqualB)

        FunDesc_sSomethingChangedHere.Description = "Tells if some cell returned a different value after a recalculation."
        FunDesc_sSomethingChangedHere.FunctionName = "sSomethingChangedHere"
        FunDesc_sSomethingChangedHere.ParameterDescriptors.Add(PramDesc_sSomethingChangedHereTargetArea)
        FunDesc_sSomethingChangedHere.ParameterDescriptors.Add(PramDesc_sSomethingChangedHereAreaNumber)

        FunDesc_sHash.Description = "Returns a unique number representing the objects."
        FunDesc_sHash.FunctionName = "sHash"
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg1)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg2)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg3)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg4)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg5)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHash_arg6)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg7)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg8)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg9)
        FunDesc_sHash.ParameterDescriptors.Add(PramDesc_sHasharg10)

        FunDesc_sMx.Description = "Transforms a range into a matrix."
        FunDesc_sMx.FunctionName = "sMx"
        FunDesc_sMx.ParameterDescriptors.Add(PramDesc_sMxRng)

        FunDesc_sMxT.Description = "Transpose a matrix."
        FunDesc_sMxT.FunctionName = "sMxT"
        FunDesc_sMxT.ParameterDescriptors.Add(PramDesc_sMxTMatrix)

        FunDesc_sMxSize.Description = "Returns the dimension of the given matrix"
        FunDesc_sMxSize.FunctionName = "sMxSize"
        FunDesc_sMxSize.ParameterDescriptors.Add(PramDesc_sMxSizeMatrix)
        FunDesc_sMxSize.ParameterDescriptors.Add(PramDesc_sMxSizeBase0)

        FunDesc_sMxIsRow.Description = "Tells whether the inputted matrix is a row vector."
        FunDesc_sMxIsRow.FunctionName = "sMxIsRow"
        FunDesc_sMxIsRow.ParameterDescriptors.Add(PramDesc_sMxIsRowMatrix)

        FunDesc_sMxIsCol.Description = "Tells whether the inputted matrix is a column vector."
        FunDesc_sMxIsCol.FunctionName = "sMxIsCol"
        FunDesc_sMxIsCol.ParameterDescriptors.Add(PramDesc_sMxIsColMatrix)

        FunDesc_sMxGetElement.Description = "Returns the element at the given position in the matrix."
        FunDesc_sMxGetElement.FunctionName = "sMxGetElement"
        FunDesc_sMxGetElement.ParameterDescriptors.Add(PramDesc_sMxGetElementMatrix)
        FunDesc_sMxGetElement.ParameterDescriptors.Add(PramDesc_sMxGetElementi)
        FunDesc_sMxGetElement.ParameterDescriptors.Add(PramDesc_sMxGetElementj)

        FunDesc_sMxReplaceElement.Description = "Replaces the element at the given position in the matrix."
        FunDesc_sMxReplaceElement.FunctionName = "sMxReplaceElement"
        FunDesc_sMxReplaceElement.ParameterDescriptors.Add(PramDesc_sMxReplaceElementMatrixi)
        FunDesc_sMxReplaceElement.ParameterDescriptors.Add(PramDesc_sMxReplaceElementj)
        FunDesc_sMxReplaceElement.ParameterDescriptors.Add(PramDesc_sMxReplaceElementvalue)

        FunDesc_sMxGetRow.Description = "Returns the selected row of the matrix."
        FunDesc_sMxGetRow.FunctionName = "sMxGetRow"
        FunDesc_sMxGetRow.ParameterDescriptors.Add(PramDesc_sMxGetRowMatrix)
        FunDesc_sMxGetRow.ParameterDescriptors.Add(PramDesc_sMxGetRowindex)

        FunDesc_sMxGetCol.Description = "Returns the selected column of the matrix."
        FunDesc_sMxGetCol.FunctionName = "sMxGetCol"
        FunDesc_sMxGetCol.ParameterDescriptors.Add(PramDesc_sMxGetColMatrix)
        FunDesc_sMxGetCol.ParameterDescriptors.Add(PramDesc_sMxGetColindex)

        FunDesc_sMxGetRows.Description = "Returns the selected rows of the matrix."
        FunDesc_sMxGetRows.FunctionName = "sMxGetRows"
        FunDesc_sMxGetRows.ParameterDescriptors.Add(PramDesc_sMxGetRowsMatrix)
        FunDesc_sMxGetRows.ParameterDescriptors.Add(PramDesc_sMxGetRowsfrom_index)
        FunDesc_sMxGetRows.ParameterDescriptors.Add(PramDesc_sMxGetRowsto_index)

        FunDesc_sMxGetCols.Description = "Returns the selected columns of the matrix."
        FunDesc_sMxGetCols.FunctionName = "sMxGetCols"
        FunDesc_sMxGetCols.ParameterDescriptors.Add(PramDesc_sMxGetColsMatrix)
        FunDesc_sMxGetCols.ParameterDescriptors.Add(PramDesc_sMxGetColsfrom_index)
        FunDesc_sMxGetCols.ParameterDescriptors.Add(PramDesc_sMxGetColsto_index)

        FunDesc_sMxDeleteRow.Description = "Returns the matrix without the specified row."
        FunDesc_sMxDeleteRow.FunctionName = "sMxDeleteRow"
        FunDesc_sMxDeleteRow.ParameterDescriptors.Add(PramDesc_sMxDeleteRowMatrix)
        FunDesc_sMxDeleteRow.ParameterDescriptors.Add(PramDesc_sMxDeleteRowindex)

        FunDesc_sMxDeleteCol.Description = "Returns the matrix without the specified column."
        FunDesc_sMxDeleteCol.FunctionName = "sMxDeleteCol"
        FunDesc_sMxDeleteCol.ParameterDescriptors.Add(PramDesc_sMxDeleteColMatrix)
        FunDesc_sMxDeleteCol.ParameterDescriptors.Add(PramDesc_sMxDeleteColindex)

        FunDesc_sMxReplaceRow.Description = "Replaces the specified row in the matrix by a new one."
        FunDesc_sMxReplaceRow.FunctionName = "sMxReplaceRow"
        FunDesc_sMxReplaceRow.ParameterDescriptors.Add(PramDesc_sMxReplaceRowMatrix)
        FunDesc_sMxReplaceRow.ParameterDescriptors.Add(PramDesc_sMxReplaceRowindex)
        FunDesc_sMxReplaceRow.ParameterDescriptors.Add(PramDesc_sMxReplaceRowNewRow)

        FunDesc_sMxReplaceCol.Description = "Replaces the specified column in the matrix by a new one."
        FunDesc_sMxReplaceCol.FunctionName = "sMxReplaceCol"
        FunDesc_sMxReplaceCol.ParameterDescriptors.Add(PramDesc_sMxReplaceColMatrix)
        FunDesc_sMxReplaceCol.ParameterDescriptors.Add(PramDesc_sMxReplaceColindex)
        FunDesc_sMxReplaceCol.ParameterDescriptors.Add(PramDesc_sMxReplaceColNewCol)

        FunDesc_sMxGetSubMatrix.Description = "Returns a partition of the matrix."
        FunDesc_sMxGetSubMatrix.FunctionName = "sMxGetSubMatrix"
        FunDesc_sMxGetSubMatrix.ParameterDescriptors.Add(PramDesc_sMxGetSubMatrixMatrix)
        FunDesc_sMxGetSubMatrix.ParameterDescriptors.Add(PramDesc_sMxGetSubMatrixfrom_row)
        FunDesc_sMxGetSubMatrix.ParameterDescriptors.Add(PramDesc_sMxGetSubMatrixto_row)
        FunDesc_sMxGetSubMatrix.ParameterDescriptors.Add(PramDesc_sMxGetSubMatrixfrom_col)
        FunDesc_sMxGetSubMatrix.ParameterDescriptors.Add(PramDesc_sMxGetSubMatrixto_col)

        FunDesc_sMxReplaceSubMatrix.Description = "Replaces the specified partition in the matrix by a new one."
        FunDesc_sMxReplaceSubMatrix.FunctionName = "sMxReplaceSubMatrix"
        FunDesc_sMxReplaceSubMatrix.ParameterDescriptors.Add(PramDesc_sMxReplaceSubMatrixMatrix)
        FunDesc_sMxReplaceSubMatrix.ParameterDescriptors.Add(PramDesc_sMxReplaceSubMatrixSubMatrix)
        FunDesc_sMxReplaceSubMatrix.ParameterDescriptors.Add(PramDesc_sMxReplaceSubMatrixbegin_row)
        FunDesc_sMxReplaceSubMatrix.ParameterDescriptors.Add(PramDesc_sMxReplaceSubMatrixbegin_col)

        FunDesc_sMxBindRows.Description = "Inserts the rows in the matrix."
        FunDesc_sMxBindRows.FunctionName = "sMxBindRows"
        FunDesc_sMxBindRows.ParameterDescriptors.Add(PramDesc_sMxBindRowsMatrix)
        FunDesc_sMxBindRows.ParameterDescriptors.Add(PramDesc_sMxBindRowsrows)
        FunDesc_sMxBindRows.ParameterDescriptors.Add(PramDesc_sMxBindRowsAfterRowNumber)

        FunDesc_sMxBindCols.Description = "Inserts the columns in the matrix."
        FunDesc_sMxBindCols.FunctionName = "sMxBindCols"
        FunDesc_sMxBindCols.ParameterDescriptors.Add(PramDesc_sMxBindColsMatrix)
        FunDesc_sMxBindCols.ParameterDescriptors.Add(PramDesc_sMxBindColscols)
        FunDesc_sMxBindCols.ParameterDescriptors.Add(PramDesc_sMxBindColsAfterColNumber)

        FunDesc_sVecBind.Description = "Merges the vector 1 and 2."
        FunDesc_sVecBind.FunctionName = "sVecBind"
        FunDesc_sVecBind.ParameterDescriptors.Add(PramDesc_sVecBindVector1)
        FunDesc_sVecBind.ParameterDescriptors.Add(PramDesc_sVecBindVector2)

        FunDesc_sMxResize.Description = "Forces matrix to have the specified size."
        FunDesc_sMxResize.FunctionName = "sMxResize"
        FunDesc_sMxResize.ParameterDescriptors.Add(PramDesc_sMxResizeMatrix)
        FunDesc_sMxResize.ParameterDescriptors.Add(PramDesc_sMxResizenrow)
        FunDesc_sMxResize.ParameterDescriptors.Add(PramDesc_sMxResizencol)

        FunDesc_sMxRepeat.Description = "Returns a vector with the inputted value repeated a number of times."
        FunDesc_sMxRepeat.FunctionName = "sMxRepeat"
        FunDesc_sMxRepeat.ParameterDescriptors.Add(PramDesc_sMxRepeatvalue)
        FunDesc_sMxRepeat.ParameterDescriptors.Add(PramDesc_sMxRepeatntimes)
        FunDesc_sMxRepeat.ParameterDescriptors.Add(PramDesc_sMxRepeatAsColumnVector)

        FunDesc_sMxStackUp.Description = "Transforms a matrix into a vector."
        FunDesc_sMxStackUp.FunctionName = "sMxStackUp"
        FunDesc_sMxStackUp.ParameterDescriptors.Add(PramDesc_sMxStackUpMatrix)
        FunDesc_sMxStackUp.ParameterDescriptors.Add(PramDesc_sMxStackUpColMajorOrder)

        FunDesc_sMxSumElements.Description = "Sum all matrix elements."
        FunDesc_sMxSumElements.FunctionName = "sMxSumElements"
        FunDesc_sMxSumElements.ParameterDescriptors.Add(PramDesc_sMxSumElementsMatrix_A)

        FunDesc_sMxSum.Description = "Returns the sum of two or more matrices."
        FunDesc_sMxSum.FunctionName = "sMxSum"
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_A)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_B)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_C)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_D)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_E)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSum_Matrix_F)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_G)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_H)
        FunDesc_sMxSum.ParameterDescriptors.Add(PramDesc_sMxSumMatrix_I)

        FunDesc_sMxNegate.Description = "Returns the multiplication of a matrix by -1."
        FunDesc_sMxNegate.FunctionName = "sMxNegate"
        FunDesc_sMxNegate.ParameterDescriptors.Add(PramDesc_sMxNegateMatrix)

        FunDesc_sMxcMult.Description = "Returns the multiplication of a matrix by a scalar."
        FunDesc_sMxcMult.FunctionName = "sMxcMult"
        FunDesc_sMxcMult.ParameterDescriptors.Add(PramDesc_sMxcMultMatrix)
        FunDesc_sMxcMult.ParameterDescriptors.Add(PramDesc_sMxcMultScalar)

        FunDesc_sMxcSum.Description = "Sum a scalar to all matrix elements."
        FunDesc_sMxcSum.FunctionName = "sMxcSum"
        FunDesc_sMxcSum.ParameterDescriptors.Add(PramDesc_sMxcSumMatrix)
        FunDesc_sMxcSum.ParameterDescriptors.Add(PramDesc_sMxcSumScalar)

        FunDesc_sMxMult.Description = "Returns the multiplication of matrices."
        FunDesc_sMxMult.FunctionName = "sMxMult"
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_A)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_B)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_C)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_D)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_E)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMult_Matrix_F)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_G)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_H)
        FunDesc_sMxMult.ParameterDescriptors.Add(PramDesc_sMxMultMatrix_I)

        FunDesc_sMxVectorMult.Description = "Returns the element-wise multiplication of a matrix by a vector."
        FunDesc_sMxVectorMult.FunctionName = "sMxVectorMult"
        FunDesc_sMxVectorMult.ParameterDescriptors.Add(PramDesc_sMxVectorMultMatrix)
        FunDesc_sMxVectorMult.ParameterDescriptors.Add(PramDesc_sMxVectorMultVector)

        FunDesc_sMxVectorDiv.Description = "Returns the element-wise division of a matrix by a vector."
        FunDesc_sMxVectorDiv.FunctionName = "sMxVectorDiv"
        FunDesc_sMxVectorDiv.ParameterDescriptors.Add(PramDesc_sMxVectorDivMatrix)
        FunDesc_sMxVectorDiv.ParameterDescriptors.Add(PramDesc_sMxVectorDivVector)

        FunDesc_sMxElemInv.Description = "Returns the inverse of each matrix element."
        FunDesc_sMxElemInv.FunctionName = "sMxElemInv"
        FunDesc_sMxElemInv.ParameterDescriptors.Add(PramDesc_sMxElemInvMatrix)

        FunDesc_sMxElemPower.Description = "Returns the corresponding power of each matrix element."
        FunDesc_sMxElemPower.FunctionName = "sMxElemPower"
        FunDesc_sMxElemPower.ParameterDescriptors.Add(PramDesc_sMxElemPowerMatrix)
        FunDesc_sMxElemPower.ParameterDescriptors.Add(PramDesc_sMxElemPowerPower)

        FunDesc_sMxElemExp.Description = "Applies the exp function to each matrix element."
        FunDesc_sMxElemExp.FunctionName = "sMxElemExp"
        FunDesc_sMxElemExp.ParameterDescriptors.Add(PramDesc_sMxElemExpMatrix)

        FunDesc_sMxElemLog.Description = "Returns the natural logarithm of each matrix element."
        FunDesc_sMxElemLog.FunctionName = "sMxElemLog"
        FunDesc_sMxElemLog.ParameterDescriptors.Add(PramDesc_sMxElemLogMatrix)

        FunDesc_sMxElemLog10.Description = "Returns the base-10 logarithm of each matrix element."
        FunDesc_sMxElemLog10.FunctionName = "sMxElemLog10"
        FunDesc_sMxElemLog10.ParameterDescriptors.Add(PramDesc_sMxElemLog10Matrix)

        FunDesc_sMxElemMult.Description = "Returns the element-wise multiplication of matrices."
        FunDesc_sMxElemMult.FunctionName = "sMxElemMult"
        FunDesc_sMxElemMult.ParameterDescriptors.Add(PramDesc_sMxElemMultMatrix_A)
        FunDesc_sMxElemMult.ParameterDescriptors.Add(PramDesc_sMxElemMultMatrix_B)

        FunDesc_sMxElemDiv.Description = "Returns the division of each element of Matrix A by the corresponding element of Matrix B."
        FunDesc_sMxElemDiv.FunctionName = "sMxElemDiv"
        FunDesc_sMxElemDiv.ParameterDescriptors.Add(PramDesc_sMxElemDivMatrix_A)
        FunDesc_sMxElemDiv.ParameterDescriptors.Add(PramDesc_sMxElemDivMatrix_B)

        FunDesc_sMxZeros.Description = "Returns a matrix with zeros in all elements."
        FunDesc_sMxZeros.FunctionName = "sMxZeros"
        FunDesc_sMxZeros.ParameterDescriptors.Add(PramDesc_sMxZerosnrow)
        FunDesc_sMxZeros.ParameterDescriptors.Add(PramDesc_sMxZerosncol)

        FunDesc_sMxOnes.Description = "Returns a matrix with ones in all elements."
        FunDesc_sMxOnes.FunctionName = "sMxOnes"
        FunDesc_sMxOnes.ParameterDescriptors.Add(PramDesc_sMxOnesnrow)
        FunDesc_sMxOnes.ParameterDescriptors.Add(PramDesc_sMxOnesncol)

        FunDesc_sMxIdentity.Description = "Returns with ones on the main diagonal and zeros elsewhere."
        FunDesc_sMxIdentity.FunctionName = "sMxIdentity"
        FunDesc_sMxIdentity.ParameterDescriptors.Add(PramDesc_sMxIdentityn)

        FunDesc_sMxInv.Description = "Returns the inverse of the square matrix."
        FunDesc_sMxInv.FunctionName = "sMxInv"
        FunDesc_sMxInv.ParameterDescriptors.Add(PramDesc_sMxInvMatrix)

        FunDesc_sMxSolve.Description = "Returns the solution Matrix X of AX = B."
        FunDesc_sMxSolve.FunctionName = "sMxSolve"
        FunDesc_sMxSolve.ParameterDescriptors.Add(PramDesc_sMxSolveMatrix_A)
        FunDesc_sMxSolve.ParameterDescriptors.Add(PramDesc_sMxSolveMatrix_2)

        FunDesc_sMxJoinOuter.Description = "Returns the SQL outer join of the two matrices, using the first column as the reference."
        FunDesc_sMxJoinOuter.FunctionName = "sMxJoinOuter"
        FunDesc_sMxJoinOuter.ParameterDescriptors.Add(PramDesc_sMxJoinOuterMatrix1)
        FunDesc_sMxJoinOuter.ParameterDescriptors.Add(PramDesc_sMxJoinOuterMatrix2)
        FunDesc_sMxJoinOuter.ParameterDescriptors.Add(PramDesc_sMxJoinOuterValueForMissingValues)

        FunDesc_sMxIsSymmetric.Description = "Tells if the selected matrix is positive definite."
        FunDesc_sMxIsSymmetric.FunctionName = "sMxIsSymmetric"
        FunDesc_sMxIsSymmetric.ParameterDescriptors.Add(PramDesc_sMxIsSymmetricMatrix)

        FunDesc_sMxIsEqual.Description = "Tells if the two matrices are equal."
        FunDesc_sMxIsEqual.FunctionName = "sMxIsEqual"
        FunDesc_sMxIsEqual.ParameterDescriptors.Add(PramDesc_sMxIsEqualMatrix_A)
        FunDesc_sMxIsEqual.ParameterDescriptors.Add(PramDesc_sMxIsEqualMatrix_B)

        FunDesc_sVecSequence.Description = "Returns a sequence of numbers."
        FunDesc_sVecSequence.FunctionName = "sVecSequence"
        FunDesc_sVecSequence.ParameterDescriptors.Add(PramDesc_sVecSequencefrom_number)
        FunDesc_sVecSequence.ParameterDescriptors.Add(PramDesc_sVecSequenceto_number)
        FunDesc_sVecSequence.ParameterDescriptors.Add(PramDesc_sVecSequencestep_number)
        FunDesc_sVecSequence.ParameterDescriptors.Add(PramDesc_sVecSequenceAsCol)

        FunDesc_sVecSeparate.Description = "Transforms a vector into a matrix."
        FunDesc_sVecSeparate.FunctionName = "sVecSeparate"
        FunDesc_sVecSeparate.ParameterDescriptors.Add(PramDesc_sVecSeparateVector)
        FunDesc_sVecSeparate.ParameterDescriptors.Add(PramDesc_sVecSeparateNumberOfPiles)
        FunDesc_sVecSeparate.ParameterDescriptors.Add(PramDesc_sVecSeparateStartupPileNumber)
        FunDesc_sVecSeparate.ParameterDescriptors.Add(PramDesc_sVecSeparateColMajorOrder)

        FunDesc_sVecOrder.Description = "Returns the indices of the vector in sorted order."
        FunDesc_sVecOrder.FunctionName = "sVecOrder"
        FunDesc_sVecOrder.ParameterDescriptors.Add(PramDesc_sVecOrderVector)
        FunDesc_sVecOrder.ParameterDescriptors.Add(PramDesc_sVecOrderAscending)

        FunDesc_sVecSort.Description = "Sort the vector in a specified order."
        FunDesc_sVecSort.FunctionName = "sVecSort"
        FunDesc_sVecSort.ParameterDescriptors.Add(PramDesc_sVecSortVector)
        FunDesc_sVecSort.ParameterDescriptors.Add(PramDesc_sVecSortAscending)

        FunDesc_sSetGlobalPersistentVariable.Description = "Store a persistent variable in the database."
        FunDesc_sSetGlobalPersistentVariable.FunctionName = "sSetGlobalPersistentVariable"
        FunDesc_sSetGlobalPersistentVariable.ParameterDescriptors.Add(PramDesc_sSetGlobalPersistentVariableVariableName)
        FunDesc_sSetGlobalPersistentVariable.ParameterDescriptors.Add(PramDesc_sSetGlobalPersistentVariableVariableValueDbl)
        FunDesc_sSetGlobalPersistentVariable.ParameterDescriptors.Add(PramDesc_sSetGlobalPersistentVariableVariableValueString)
        FunDesc_sMxPercentile.Description = "Returns the given percentile of columns/rows."
        FunDesc_sMxPercentile.FunctionName = "sMxPercentile"
        FunDesc_sMxPercentile.ParameterDescriptors.Add(PramDesc_sMxPercentileMatrix)
        FunDesc_sMxPercentile.ParameterDescriptors.Add(PramDesc_sMxPercentilePercentile)
        FunDesc_sMxPercentile.ParameterDescriptors.Add(PramDesc_sMxPercentileByCol)

        FunDesc_sMxCount.Description = "Count the number of elements in a matrix"
        FunDesc_sMxCount.FunctionName = "sMxCount"
        FunDesc_sMxCount.ParameterDescriptors.Add(PramDesc_sMxCountMatrix)

        FunDesc_sGetStringBetweenCharacters.Description = "Returns the string delimited by the specified characters."
        FunDesc_sGetStringBetweenCharacters.FunctionName = "sGetStringBetweenCharacters"
        FunDesc_sGetStringBetweenCharacters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCharactersTargetString)
        FunDesc_sGetStringBetweenCharacters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCharactersCharacters)
        FunDesc_sGetStringBetweenCharacters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCharactersNumOccur)
        FunDesc_sGetStringBetweenCharacters.ParameterDescriptors.Add(PramDesc_sGetStringBetweenCharactersStartingFrom)

        FunDesc_sGetGlobalPersistentVariable.Description = "Retrive a persistent variable from the database."
        FunDesc_sGetGlobalPersistentVariable.FunctionName = "sGetGlobalPersistentVariable"
        FunDesc_sGetGlobalPersistentVariable.ParameterDescriptors.Add(PramDesc_sGetGlobalPersistentVariableVariableName)
        FunDesc_sGetGlobalPersistentVariable.ParameterDescriptors.Add(PramDesc_sGetGlobalPersistentVariableIsNumeric)

        FunDesc_sGetDBConnectionString.Description = "Returns the connection string to the SAFE TOOLBOXES database."
        FunDesc_sGetDBConnectionString.FunctionName = "sGetDBConnectionString"
        FunDesc_sMxElementApply.Description = "Apply the expression in each matrix element."
        FunDesc_sMxElementApply.FunctionName = "sMxElementApply"
        FunDesc_sMxElementApply.ParameterDescriptors.Add(PramDesc_sMxElementApplyMatrix)
        FunDesc_sMxElementApply.ParameterDescriptors.Add(PramDesc_sMxElementApplyExpression)
        FunDesc_sMxElementApply.ParameterDescriptors.Add(PramDesc_sMxElementApplyvariable)
        FunDesc_sMxRowApply.Description = "Apply the expression in each matrix row."
        FunDesc_sMxRowApply.FunctionName = "sMxRowApply"
        FunDesc_sMxRowApply.ParameterDescriptors.Add(PramDesc_sMxRowApplyMatrix)
        FunDesc_sMxRowApply.ParameterDescriptors.Add(PramDesc_sMxRowApplyExpression)
        FunDesc_sMxRowApply.ParameterDescriptors.Add(PramDesc_sMxRowApplyvariable)
        FunDesc_sMxColApply.Description = "Apply the expression in each matrix column."
        FunDesc_sMxColApply.FunctionName = "sMxColApply"
        FunDesc_sMxColApply.ParameterDescriptors.Add(PramDesc_sMxColApplyMatrix)
        FunDesc_sMxColApply.ParameterDescriptors.Add(PramDesc_sMxColApplyExpression)
        FunDesc_sMxColApply.ParameterDescriptors.Add(PramDesc_sMxColApplyvariable)

        FunDesc_sEvaluateExpression.Description = "Evaluate the expression."
        FunDesc_sEvaluateExpression.FunctionName = "sEvaluateExpression"
        FunDesc_sEvaluateExpression.ParameterDescriptors.Add(PramDesc_sEvaluateExpressionExpression)
        FunDesc_sEvaluateExpression.ParameterDescriptors.Add(PramDesc_sEvaluateExpressionvariable1)
        FunDesc_sEvaluateExpression.ParameterDescriptors.Add(PramDesc_sEvaluateExpressionvalue1)
        FunDesc_sEvaluateExpression.ParameterDescriptors.Add(PramDesc_sEvaluateExpressionvariable2)
        FunDesc_sEvaluateExpression.ParameterDescriptors.Add(PramDesc_sEvaluateExpressionvalue2)

        FunDesc_sMxDecompositionLU.Description = "Returns the LU decomposition."
        FunDesc_sMxDecompositionLU.FunctionName = "sMxDecompositionLU"
        FunDesc_sMxDecompositionLU.ParameterDescriptors.Add(PramDesc_sMxDecompositionLUMatrix)
        FunDesc_sMxDecompositionLU.ParameterDescriptors.Add(PramDesc_sMxDecompositionLULU_L_U)
        FunDesc_sMxDecompositionQR.Description = "Returns the QR decomposition."
        FunDesc_sMxDecompositionQR.FunctionName = "sMxDecompositionQR"
        FunDesc_sMxDecompositionQR.ParameterDescriptors.Add(PramDesc_sMxDecompositionQRMatrix)
        FunDesc_sMxDecompositionQR.ParameterDescriptors.Add(PramDesc_sMxDecompositionQRQR_Q_R)
        FunDesc_sMxDecompositionSingularValue.Description = "Returns the singular value decomposition."
        FunDesc_sMxDecompositionSingularValue.FunctionName = "sMxDecompositionSingularValue"
        FunDesc_sMxDecompositionSingularValue.ParameterDescriptors.Add(PramDesc_sMxDecompositionSingularValueMatrix)
        FunDesc_sMxDecompositionSingularValue.ParameterDescriptors.Add(PramDesc_sMxDecompositionSingularValueUDV_U_D_V)
        FunDesc_sMxPrincipalComponentAnalysis.Description = "Performs the Principal Component analysis."
        FunDesc_sMxPrincipalComponentAnalysis.FunctionName = "sMxPrincipalComponentAnalysis"
        FunDesc_sMxPrincipalComponentAnalysis.ParameterDescriptors.Add(PramDesc_sMxPrincipalComponentAnalysisVarianceMatrix)
        FunDesc_sMxPrincipalComponentAnalysis.ParameterDescriptors.Add(PramDesc_sMxPrincipalComponentAnalysisNumberOfPrincipalComponents)
        FunDesc_sMxDecompositionEigen.Description = "Returns the Eigen decomposition."
        FunDesc_sMxDecompositionEigen.FunctionName = "sMxDecompositionEigen"
        FunDesc_sMxDecompositionEigen.ParameterDescriptors.Add(PramDesc_sMxDecompositionEigenMatrix)
        FunDesc_sMxDecompositionEigen.ParameterDescriptors.Add(PramDesc_sMxDecompositionEigenLV_L_V)
        FunDesc_sMxIsPositiveDefinite.Description = "Tells if the matrix is positive definite."
        FunDesc_sMxIsPositiveDefinite.FunctionName = "sMxIsPositiveDefinite"
        FunDesc_sMxIsPositiveDefinite.ParameterDescriptors.Add(PramDesc_sMxIsPositiveDefiniteMatrix)
        FunDesc_sMxCovariance.Description = "Returns the covariance matrix of inputted series."
        FunDesc_sMxCovariance.FunctionName = "sMxCovariance"
        FunDesc_sMxCovariance.ParameterDescriptors.Add(PramDesc_sMxCovarianceMatrix)
        FunDesc_sMxCovariance.ParameterDescriptors.Add(PramDesc_sMxCovarianceByCol)
        FunDesc_sMxCorrelation.Description = "Returns the correlation matrix of inputted series."
        FunDesc_sMxCorrelation.FunctionName = "sMxCorrelation"
        FunDesc_sMxCorrelation.ParameterDescriptors.Add(PramDesc_sMxCorrelationMatrix)
        FunDesc_sMxCorrelation.ParameterDescriptors.Add(PramDesc_sMxCorrelationByCol)
        FunDesc_sMxCorrelationPValues.Description = "Returns the p-values of the inputted series correlation matrix."
        FunDesc_sMxCorrelationPValues.FunctionName = "sMxCorrelationPValues"
        FunDesc_sMxCorrelationPValues.ParameterDescriptors.Add(PramDesc_sMxCorrelationPValuesMatrix)
        FunDesc_sMxCorrelationPValues.ParameterDescriptors.Add(PramDesc_sMxCorrelationPValuesByCol)
        FunDesc_sMxMean.Description = "Returns the mean of the inputted series."
        FunDesc_sMxMean.FunctionName = "sMxMean"
        FunDesc_sMxMean.ParameterDescriptors.Add(PramDesc_sMxMeanMatrix)
        FunDesc_sMxMean.ParameterDescriptors.Add(PramDesc_sMxMeanByCol)
        FunDesc_sMxMaximum.Description = "Returns the maximum of each inputted series."
        FunDesc_sMxMaximum.FunctionName = "sMxMaximum"
        FunDesc_sMxMaximum.ParameterDescriptors.Add(PramDesc_sMxMaximumMatrix)
        FunDesc_sMxMaximum.ParameterDescriptors.Add(PramDesc_sMxMaximumByCol)
        FunDesc_sMxMinimum.Description = "Returns the minimum of each inputted series."
        FunDesc_sMxMinimum.FunctionName = "sMxMinimum"
        FunDesc_sMxMinimum.ParameterDescriptors.Add(PramDesc_sMxMinimumMatrix)
        FunDesc_sMxMinimum.ParameterDescriptors.Add(PramDesc_sMxMinimumByCol)
        FunDesc_sMxStandardDeviationPopulation.Description = "Returns the population standard deviation of each inputted series."
        FunDesc_sMxStandardDeviationPopulation.FunctionName = "sMxStandardDeviationPopulation"
        FunDesc_sMxStandardDeviationPopulation.ParameterDescriptors.Add(PramDesc_sMxStandardDeviationPopulationMatrix)
    End Sub
#End Region

End Class
