Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart19()

        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelVariablesNames)
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Modelk)

        '
        'FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted.FunctionName = "sGeneralizedLinearRegression_NegativeBinomialLog_Predicted"
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predictedk)
        FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model
        '
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model.Description = "Returns a table with the parameters of the GLR model where the residuals follow a gamma distribution and the regressors connect to the dependent variable via the function 1/x."
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model.FunctionName = "sGeneralizedLinearRegression_GammaReciprocal_Model"
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelTimeSeries)
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelVariablesNames)

        '
        'FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted.FunctionName = "sGeneralizedLinearRegression_GammaReciprocal_Predicted"
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model
        '
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model.Description = "Returns a table with the parameters of the GLR model where the residuals follow an inverse gamma distribution and the regressors connect to the dependent variable via the function 1/x^2."
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model.FunctionName = "sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model"
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelTimeSeries)
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelVariablesNames)

        '
        'FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted
        '
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted.Description = "Returns the predicted value of the GLR model."
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted.FunctionName = "sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted"
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedTimeSeries)
        FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted.ParameterDescriptors.Add(PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedRegressorsOutOfSample)

        '
        'FunDesc_sMachineLearning_ComputeKernel
        '
        FunDesc_sMachineLearning_ComputeKernel.Description = "Returns Kernel matrix of the inputted data."
        FunDesc_sMachineLearning_ComputeKernel.FunctionName = "sMachineLearning_ComputeKernel"
        FunDesc_sMachineLearning_ComputeKernel.ParameterDescriptors.Add(PramDesc_sMachineLearning_ComputeKernelDataMatrix)
        FunDesc_sMachineLearning_ComputeKernel.ParameterDescriptors.Add(PramDesc_sMachineLearning_ComputeKernelKernelName)
        FunDesc_sMachineLearning_ComputeKernel.ParameterDescriptors.Add(PramDesc_sMachineLearning_ComputeKernelKernelVectorOfParameters)

        '
        'FunDesc_sMachineLearning_SupportVectorMachine_Model
        '
        FunDesc_sMachineLearning_SupportVectorMachine_Model.Description = "Returns the Support Vector Machine model table."
        FunDesc_sMachineLearning_SupportVectorMachine_Model.FunctionName = "sMachineLearning_SupportVectorMachine_Model"
        FunDesc_sMachineLearning_SupportVectorMachine_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_ModelDataMatrix)
        FunDesc_sMachineLearning_SupportVectorMachine_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_ModelVariablesNames)
        FunDesc_sMachineLearning_SupportVectorMachine_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_ModelErrorPenaltyValueOrVector)
        FunDesc_sMachineLearning_SupportVectorMachine_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelName)
        FunDesc_sMachineLearning_SupportVectorMachine_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelVectorOfParameters)

        '
        'FunDesc_sMachineLearning_SupportVectorMachine_Predicted
        '
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.Description = "Returns the Support Vector Machine prediction."
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.FunctionName = "sMachineLearning_SupportVectorMachine_Predicted"
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrixForPrediction)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedPredictionType_ScoreOrClassification)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedResponseVariableVector)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrix)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorValues)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorObservationNumber)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedIntercept)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedKernelName)
        FunDesc_sMachineLearning_SupportVectorMachine_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorMachine_PredictedOptionalKernelVectorOfParameters)

        '
        'FunDesc_sMachineLearning_SupportVectorRegression_Model
        '
        FunDesc_sMachineLearning_SupportVectorRegression_Model.Description = "Returns the Support Vector Regression model table."
        FunDesc_sMachineLearning_SupportVectorRegression_Model.FunctionName = "sMachineLearning_SupportVectorRegression_Model"
        FunDesc_sMachineLearning_SupportVectorRegression_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_ModelDataMatrix)
        FunDesc_sMachineLearning_SupportVectorRegression_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_ModelVariablesNames)
        FunDesc_sMachineLearning_SupportVectorRegression_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_ModelErrorPenaltyValueOrVector)
        FunDesc_sMachineLearning_SupportVectorRegression_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_ModelNonPenalizedErrorSize)
        FunDesc_sMachineLearning_SupportVectorRegression_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelName)
        FunDesc_sMachineLearning_SupportVectorRegression_Model.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelVectorOfParameters)

        '
        'FunDesc_sMachineLearning_SupportVectorRegression_Predicted
        '
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.Description = "Returns the Support Vector Regression prediction."
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.FunctionName = "sMachineLearning_SupportVectorRegression_Predicted"
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrixForPrediction)
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrix)
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorValues)
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorObservationNumber)
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedIntercept)
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelName)
        FunDesc_sMachineLearning_SupportVectorRegression_Predicted.ParameterDescriptors.Add(PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelVectorOfParameters)

        '
        'FunDesc_sPortfolio_UtilityFunction_Exponential
        '
        FunDesc_sPortfolio_UtilityFunction_Exponential.Description = "Returns the Exponential utility of wealth (return) given by -exp(-a * w)."
        FunDesc_sPortfolio_UtilityFunction_Exponential.FunctionName = "sPortfolio_UtilityFunction_Exponential"
        FunDesc_sPortfolio_UtilityFunction_Exponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_Exponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_Exponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_Exponentiala)

        '
        'FunDesc_sPortfolio_UtilityFunction_Power
        '
        FunDesc_sPortfolio_UtilityFunction_Power.Description = "Returns the Power utility of wealth (return) given by -w ^ (-a + 1) / (a - 1)."
        FunDesc_sPortfolio_UtilityFunction_Power.FunctionName = "sPortfolio_UtilityFunction_Power"
        FunDesc_sPortfolio_UtilityFunction_Power.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_Power.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_Power.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_Powera)

        '
        'FunDesc_sPortfolio_UtilityFunction_GeneralizedLog
        '
        FunDesc_sPortfolio_UtilityFunction_GeneralizedLog.Description = "Returns the Generalized Log utility of wealth (return) given by log(a + w)."
        FunDesc_sPortfolio_UtilityFunction_GeneralizedLog.FunctionName = "sPortfolio_UtilityFunction_GeneralizedLog"
        FunDesc_sPortfolio_UtilityFunction_GeneralizedLog.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_GeneralizedLog.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_GeneralizedLog.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_GeneralizedLoga)

        '
        'FunDesc_sPortfolio_UtilityFunction_Quadratic
        '
        FunDesc_sPortfolio_UtilityFunction_Quadratic.Description = "Returns the Quadratic utility of wealth (return) given by a * w ^ 2 + b * w + c."
        FunDesc_sPortfolio_UtilityFunction_Quadratic.FunctionName = "sPortfolio_UtilityFunction_Quadratic"
        FunDesc_sPortfolio_UtilityFunction_Quadratic.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_Quadratic.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_Quadratic.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_Quadratica)
        FunDesc_sPortfolio_UtilityFunction_Quadratic.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_Quadraticb)
        FunDesc_sPortfolio_UtilityFunction_Quadratic.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_Quadraticc)

        '
        'FunDesc_sPortfolio_UtilityFunction_DoubleExponential
        '
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.Description = "Returns the Double Exponential utility of wealth (return) given by a * exp(b * w) + c * exp(d * w)."
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.FunctionName = "sPortfolio_UtilityFunction_DoubleExponential"
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_DoubleExponentiala)
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_DoubleExponentialb)
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_DoubleExponentialc)
        FunDesc_sPortfolio_UtilityFunction_DoubleExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_DoubleExponentiald)

        '
        'FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential
        '
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.Description = "Returns the Linear Times Exponential utility of wealth (return) given by (a * w + b) * exp(c * w) ."
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.FunctionName = "sPortfolio_UtilityFunction_LinearTimesExponential"
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentiala)
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialb)
        FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialc)

        '
        'FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential
        '
        FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential.Description = "Returns the Mixed Power utility of wealth (return) given by -a * exp(-b * w) - 1 / w."
        FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential.FunctionName = "sPortfolio_UtilityFunction_MixedPowerAndExponential"
        FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentialWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentialWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentiala)
        FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentialb)

        '
        'FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside
        '
        FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside.Description = "Returns the Quadratic Kinked Downside utility of wealth (return) given by w-1 / 2 * max(target - w,0) ^ 2 * q."
        FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside.FunctionName = "sPortfolio_UtilityFunction_QuadraticKinkedDownside"
        FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideTargetWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideq)

        '
        'FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside
        '
        FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside.Description = "Returns the Linear Kinked Downside utility of wealth (return) given by w- max(target - w,0) *l."
        FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside.FunctionName = "sPortfolio_UtilityFunction_LinearKinkedDownside"
        FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsideWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsideWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsideTargetWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsidel)

        '
        'FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside
        '
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.Description = "Returns the Mixed Quadratic and Linear Kinked Downside utility of wealth (return) given by w-1 / 2 * max(target - w,0) ^ 2 * q- max(target - w,0) *l."
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.FunctionName = "sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside"
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideTargetWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideq)
        FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsidel)

        '
        'FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside
        '
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.Description = "Returns the Power and Linear Kinked Downside utility of wealth (return) given by -LinearConst*max(target-w,0)  - w ^ (-PowerConst+ 1) / (PowerConst - 1)."
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.FunctionName = "sPortfolio_UtilityFunction_PowerLinearKinkedDownside"
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideTargetWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsidePowerConstant)
        FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideLinearConstant)

        '
        'FunDesc_sPortfolio_UtilityFunction_ProspectTheory
        '
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.Description = "Returns the Prospect Theory (Kahneman, Tversky) utility of wealth (return) given by MultUp* (target - w) ^ PowerUp , if w>=target, -MultDown(target - w) ^ PowerDown, if w<target."
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.FunctionName = "sPortfolio_UtilityFunction_ProspectTheory"
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryWealthOrReturnOrWealthFullReportString)
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryTargetWealthOrReturnValue)
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryMultiplierConstantUpside)
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryMultiplierConstantDownside)
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryPowerConstantUpside)
        FunDesc_sPortfolio_UtilityFunction_ProspectTheory.ParameterDescriptors.Add(PramDesc_sPortfolio_UtilityFunction_ProspectTheoryPowerConstantDownside)

        '
        'PramDesc_sTimeSeries_CategoricalToNumericalCategoricalTimeSeries
        '
        PramDesc_sTimeSeries_CategoricalToNumericalCategoricalTimeSeries.Description = "Categorical series."
        '
        'PramDesc_sOptimization_LinearProgrammingMinimumOrMaximum
        '
        PramDesc_sOptimization_LinearProgrammingMinimumOrMaximum.Description = "Minimum or maximum."
        '
        'PramDesc_sOptimization_LinearProgrammingObjectiveFunctionCoefficients
        '
        PramDesc_sOptimization_LinearProgrammingObjectiveFunctionCoefficients.Description = "Objective function coefficients."
        '
        'PramDesc_sOptimization_LinearProgrammingRealOrRealPosOrIntOrIntPosVector
        '
        PramDesc_sOptimization_LinearProgrammingRealOrRealPosOrIntOrIntPosVector.Description = "Variable domain."
        '
        'PramDesc_sOptimization_LinearProgrammingLeftHandSideCoefficientsMatrix
        '
        PramDesc_sOptimization_LinearProgrammingLeftHandSideCoefficientsMatrix.Description = "Left hand side coefficients matrix."
        '
        'PramDesc_sOptimization_LinearProgrammingConstraintsSignsVector
        '
        PramDesc_sOptimization_LinearProgrammingConstraintsSignsVector.Description = "Constraints signs vector: ""<"", ""=<"", ""=="", "">"" or "">=""."
        '
        'PramDesc_sOptimization_LinearProgrammingRightHandSideCoefficientsVector
        '
        PramDesc_sOptimization_LinearProgrammingRightHandSideCoefficientsVector.Description = "Right hand side coefficients vector."
        '
        'PramDesc_sOptimization_LinearProgrammingReturnOnlyOptimalVariables
        '
        PramDesc_sOptimization_LinearProgrammingReturnOnlyOptimalVariables.Description = "Optional. Return only optimal variables or full report (default =""TRUE"")."
        '
        'PramDesc_sGetColorPalettesNamesSequenceOrQualitativeOrDivergent
        '
        PramDesc_sGetColorPalettesNamesSequenceOrQualitativeOrDivergent.Description = "Optional. Palette category name."
        '
        'PramDesc_sGetColorPaletteSequenceOrQualitativeOrDivergent
        '
        PramDesc_sGetColorPaletteSequenceOrQualitativeOrDivergent.Description = "Palette category name."
        '
        'PramDesc_sGetColorPalettePaletteName
        '
        PramDesc_sGetColorPalettePaletteName.Description = "Palette name."
        '
        'PramDesc_sGetColorPaletteNumberOfColors
        '
        PramDesc_sGetColorPaletteNumberOfColors.Description = "Number of colors."
        '
        'PramDesc_sIndirectFunctionCallfxname
        '
        PramDesc_sIndirectFunctionCallfxname.Description = "Function name text."
        '
        'PramDesc_sIndirectFunctionCallx
        '
        PramDesc_sIndirectFunctionCallx.Description = "Function value."
        '
        'PramDesc_sIndirectFunctionCallarg1
        '
        PramDesc_sIndirectFunctionCallarg1.Description = "Optional. Function 1st argument."
        '
        'PramDesc_sIndirectFunctionCallarg2
        '
        PramDesc_sIndirectFunctionCallarg2.Description = "Optional. Function 2nd argument."
        '
        'PramDesc_sIndirectFunctionCallarg3
        '
        PramDesc_sIndirectFunctionCallarg3.Description = "Optional. Function 3rd argument."
        '
        'PramDesc_sIndirectFunctionCallarg4
        '
        PramDesc_sIndirectFunctionCallarg4.Description = "Optional. Function 4th argument."
        '
        'PramDesc_sIndirectFunctionCallarg5
        '
        PramDesc_sIndirectFunctionCallarg5.Description = "Optional. Function 5th argument."
        '
        'PramDesc_sIndirectFunctionCallarg6
        '
        PramDesc_sIndirectFunctionCallarg6.Description = "Optional. Function 6th argument."
        '
        'PramDesc_sIndirectFunctionCallarg7
        '
        PramDesc_sIndirectFunctionCallarg7.Description = "Optional. Function 7th argument."
        '
        'PramDesc_sIndirectFunctionCallarg8
        '
        PramDesc_sIndirectFunctionCallarg8.Description = "Optional. Function 8th argument."
        '
        'PramDesc_sIndirectFunctionCallarg9
        '
        PramDesc_sIndirectFunctionCallarg9.Description = "Optional. Function 9th argument."
        '
        'PramDesc_sIndirectFunctionCallarg10
        '
        PramDesc_sIndirectFunctionCallarg10.Description = "Optional. Function 10th argument."
        '
        'PramDesc_sIndirectFunctionCallarg11
        '
        PramDesc_sIndirectFunctionCallarg11.Description = "Optional. Function 11th argument."
        '
        'PramDesc_sIndirectFunctionCallarg12
        '
        PramDesc_sIndirectFunctionCallarg12.Description = "Optional. Function 12th argument."
        '
        'PramDesc_sIndirectFunctionCallarg13
        '
        PramDesc_sIndirectFunctionCallarg13.Description = "Optional. Function 13th argument."
        '
        'PramDesc_sIndirectFunctionCallarg14
        '
        PramDesc_sIndirectFunctionCallarg14.Description = "Optional. Function 14th argument."
        '
        'PramDesc_sIndirectFunctionCallarg15
        '
        PramDesc_sIndirectFunctionCallarg15.Description = "Optional. Function 15th argument."
        '
        'PramDesc_sIndirectFunctionCallarg16
        '
        PramDesc_sIndirectFunctionCallarg16.Description = "Optional. Function 16th argument."
        '
        'PramDesc_sIndirectFunctionCallarg17
        '
        PramDesc_sIndirectFunctionCallarg17.Description = "Optional. Function 17th argument."
        '
        'PramDesc_sIndirectFunctionCallarg18
        '
        PramDesc_sIndirectFunctionCallarg18.Description = "Optional. Function 18th argument."
        '
        'PramDesc_sIndirectFunctionCallarg19
        '
        PramDesc_sIndirectFunctionCallarg19.Description = "Optional. Function 19th argument."
        '
        'PramDesc_sIndirectFunctionCallarg20
        '
        PramDesc_sIndirectFunctionCallarg20.Description = "Optional. Function 20th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionfxname
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionfxname.Description = "Function name text."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionMinimum
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionMinimum.Description = "Optional. Find minimum? Default = TRUE"
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionlowerBound
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionlowerBound.Description = "Optional. Lower bound of interval to search."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionupperBound
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionupperBound.Description = "Optional. Upper bound of interval to search."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg1
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg1.Description = "Optional. Function 1st argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg2
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg2.Description = "Optional. Function 2nd argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg3
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg3.Description = "Optional. Function 3rd argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg4
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg4.Description = "Optional. Function 4th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg5
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg5.Description = "Optional. Function 5th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg6
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg6.Description = "Optional. Function 6th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg7
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg7.Description = "Optional. Function 7th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg8
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg8.Description = "Optional. Function 8th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg9
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg9.Description = "Optional. Function 9th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg10
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg10.Description = "Optional. Function 10th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg11
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg11.Description = "Optional. Function 11th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg12
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg12.Description = "Optional. Function 12th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg13
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg13.Description = "Optional. Function 13th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg14
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg14.Description = "Optional. Function 14th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg15
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg15.Description = "Optional. Function 15th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg16
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg16.Description = "Optional. Function 16th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg17
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg17.Description = "Optional. Function 17th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg18
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg18.Description = "Optional. Function 18th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg19
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg19.Description = "Optional. Function 19th argument."
        '
        'PramDesc_sOptimizationUnivariate_GoldenSectionarg20
        '
        PramDesc_sOptimizationUnivariate_GoldenSectionarg20.Description = "Optional. Function 20th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentfxname
        '
        PramDesc_sOptimizationUnivariate_Brentfxname.Description = "Function name text."
        '
        'PramDesc_sOptimizationUnivariate_BrentMinimum
        '
        PramDesc_sOptimizationUnivariate_BrentMinimum.Description = "Optional. Find minimum? Default = TRUE"
        '
        'PramDesc_sOptimizationUnivariate_BrentlowerBound
        '
        PramDesc_sOptimizationUnivariate_BrentlowerBound.Description = "Optional. Lower bound of interval to search."
        '
        'PramDesc_sOptimizationUnivariate_BrentupperBound
        '
        PramDesc_sOptimizationUnivariate_BrentupperBound.Description = "Optional. Upper bound of interval to search."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg1
        '
        PramDesc_sOptimizationUnivariate_Brentarg1.Description = "Optional. Function 1st argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg2
        '
        PramDesc_sOptimizationUnivariate_Brentarg2.Description = "Optional. Function 2nd argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg3
        '
        PramDesc_sOptimizationUnivariate_Brentarg3.Description = "Optional. Function 3rd argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg4
        '
        PramDesc_sOptimizationUnivariate_Brentarg4.Description = "Optional. Function 4th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg5
        '
        PramDesc_sOptimizationUnivariate_Brentarg5.Description = "Optional. Function 5th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg6
        '
        PramDesc_sOptimizationUnivariate_Brentarg6.Description = "Optional. Function 6th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg7
        '
        PramDesc_sOptimizationUnivariate_Brentarg7.Description = "Optional. Function 7th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg8
        '
        PramDesc_sOptimizationUnivariate_Brentarg8.Description = "Optional. Function 8th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg9
        '
        PramDesc_sOptimizationUnivariate_Brentarg9.Description = "Optional. Function 9th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg10
        '
        PramDesc_sOptimizationUnivariate_Brentarg10.Description = "Optional. Function 10th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg11
        '
        PramDesc_sOptimizationUnivariate_Brentarg11.Description = "Optional. Function 11th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg12
        '
        PramDesc_sOptimizationUnivariate_Brentarg12.Description = "Optional. Function 12th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg13
        '
        PramDesc_sOptimizationUnivariate_Brentarg13.Description = "Optional. Function 13th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg14
        '
        PramDesc_sOptimizationUnivariate_Brentarg14.Description = "Optional. Function 14th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg15
        '
        PramDesc_sOptimizationUnivariate_Brentarg15.Description = "Optional. Function 15th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg16
        '
        PramDesc_sOptimizationUnivariate_Brentarg16.Description = "Optional. Function 16th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg17
        '
        PramDesc_sOptimizationUnivariate_Brentarg17.Description = "Optional. Function 17th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg18
        '
        PramDesc_sOptimizationUnivariate_Brentarg18.Description = "Optional. Function 18th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg19
        '
        PramDesc_sOptimizationUnivariate_Brentarg19.Description = "Optional. Function 19th argument."
        '
        'PramDesc_sOptimizationUnivariate_Brentarg20
        '
        PramDesc_sOptimizationUnivariate_Brentarg20.Description = "Optional. Function 20th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadfxname
        '
        PramDesc_sOptimizationMultivariate_NelderMeadfxname.Description = "Function name text."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadInitialGuess
        '
        PramDesc_sOptimizationMultivariate_NelderMeadInitialGuess.Description = "Initial guess vector."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadMinimum
        '
        PramDesc_sOptimizationMultivariate_NelderMeadMinimum.Description = "Optional. Find minimum? Default = TRUE"
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg1
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg1.Description = "Optional. Function 1st argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg2
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg2.Description = "Optional. Function 2nd argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg3
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg3.Description = "Optional. Function 3rd argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg4
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg4.Description = "Optional. Function 4th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg5
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg5.Description = "Optional. Function 5th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg6
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg6.Description = "Optional. Function 6th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg7
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg7.Description = "Optional. Function 7th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg8
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg8.Description = "Optional. Function 8th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg9
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg9.Description = "Optional. Function 9th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg10
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg10.Description = "Optional. Function 10th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg11
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg11.Description = "Optional. Function 11th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg12
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg12.Description = "Optional. Function 12th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg13
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg13.Description = "Optional. Function 13th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg14
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg14.Description = "Optional. Function 14th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg15
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg15.Description = "Optional. Function 15th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg16
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg16.Description = "Optional. Function 16th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg17
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg17.Description = "Optional. Function 17th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg18
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg18.Description = "Optional. Function 18th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg19
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg19.Description = "Optional. Function 19th argument."
        '
        'PramDesc_sOptimizationMultivariate_NelderMeadarg20
        '
        PramDesc_sOptimizationMultivariate_NelderMeadarg20.Description = "Optional. Function 20th argument."
        '
        'PramDesc_sFindAndReplaceTarget
        '
        PramDesc_sFindAndReplaceTarget.Description = "Target string."
        '
        'PramDesc_sFindAndReplaceFindWhat
        '
        PramDesc_sFindAndReplaceFindWhat.Description = "Old text."
        '
        'PramDesc_sFindAndReplaceReplaceBy
        '
        PramDesc_sFindAndReplaceReplaceBy.Description = "New text."
        '
        'PramDesc_sIfRowToColMatrix
        '
        PramDesc_sIfRowToColMatrix.Description = "Matrix input."
        '
        'PramDesc_sGetStringBetweenCaractersTargetString
        '
        PramDesc_sGetStringBetweenCaractersTargetString.Description = "Target string."
        '
        'PramDesc_sGetStringBetweenCaractersCaracters
        '
        PramDesc_sGetStringBetweenCaractersCaracters.Description = "Vector of characters to use as delimiters."
        '
        'PramDesc_sGetStringBetweenCaractersNumOccur
        '
        PramDesc_sGetStringBetweenCaractersNumOccur.Description = "Number of the text section to return."
        '
        'PramDesc_sGetStringBetweenCaractersStartingFrom
        '
        PramDesc_sGetStringBetweenCaractersStartingFrom.Description = "Position of the first character to start searching.  "
        '
        'PramDesc_sGetCharactersPositionsTargetString
        '
        PramDesc_sGetCharactersPositionsTargetString.Description = "Target string."
        '
        'PramDesc_sGetCharactersPositionsCaracters
        '
        PramDesc_sGetCharactersPositionsCaracters.Description = "Vector of characters."
        '
        'PramDesc_sBelongsToelement
        '
        PramDesc_sBelongsToelement.Description = "Element (number or text)"
        '
        'PramDesc_sBelongsToTargetSet
        '
        PramDesc_sBelongsToTargetSet.Description = "Cells to be examined."
        '
        'PramDesc_sStringSplitStringToEval
        '
        PramDesc_sStringSplitStringToEval.Description = "Target string."
        '
        'PramDesc_sStringSplitdelimiters
        '
        PramDesc_sStringSplitdelimiters.Description = "Vector of characters."
        '
        'PramDesc_sGetTypearg
        '
        PramDesc_sGetTypearg.Description = "Target range."
        '
        'PramDesc_sIsExcelDefaultMissingValuevalue
        '
        PramDesc_sIsExcelDefaultMissingValuevalue.Description = "Input value."
        '
        'PramDesc_sIsNumbervalue
        '
        PramDesc_sIsNumbervalue.Description = "Input value."
        '
        'PramDesc_sIsEscalarMatrix
        '
        PramDesc_sIsEscalarMatrix.Description = "Input value."
        '
        'PramDesc_sIfEscalarToMatrixMatrix
        '
        PramDesc_sIfEscalarToMatrixMatrix.Description = "Input value."
        '
        'PramDesc_sEvaluateFormulaToEvaluate
        '
        PramDesc_sEvaluateFormulaToEvaluate.Description = "Formula text."
        '
        'PramDesc_sGetFunctionDescriptionfName
        '
        PramDesc_sGetFunctionDescriptionfName.Description = "Function name text."
        '
        'PramDesc_sGetFunctionSyntaxfName
        '
        PramDesc_sGetFunctionSyntaxfName.Description = "Function name text."
        '
        'PramDesc_sGetParameterNamesfName
        '
        PramDesc_sGetParameterNamesfName.Description = "Function name text."
        '
        'PramDesc_sGetParameterDescriptionsfName
        '
        PramDesc_sGetParameterDescriptionsfName.Description = "Function name text."
        '
        'PramDesc_sGetFunctionNameTargetCell
        '
        PramDesc_sGetFunctionNameTargetCell.Description = "Target cell."
        '
        'PramDesc_sGetFormulaTargetCell
        '
        PramDesc_sGetFormulaTargetCell.Description = "Target cell."
        '
        'PramDesc_sGetColorTargetCell
        '
        PramDesc_sGetColorTargetCell.Description = "Target cell."
        '
        'PramDesc_sGetCallerParametersAddressParameterNumber
        '
        PramDesc_sGetCallerParametersAddressParameterNumber.Description = "Parameter number in the function definition."
        '
        'PramDesc_sGetCallerAddressA1Style
        '
        PramDesc_sGetCallerAddressA1Style.Description = "True or false."
        '
        'PramDesc_sComputationalTimeTargetFormula
        '
        PramDesc_sComputationalTimeTargetFormula.Description = "Target cell containing the formula to evaluate."
        '
        'PramDesc_sComputationalTimen
        '
        PramDesc_sComputationalTimen.Description = "Number of times to evaluate the function."
        '
        'PramDesc_sIsEqualA
        '
        PramDesc_sIsEqualA.Description = "A text, a number or a matrix object."
        '
        'PramDesc_sIsEqualB
        '
        PramDesc_sIsEqualB.Description = "A text, a number or a matrix object."
        '
        'PramDesc_sSomethingChangedHereTargetArea
        '
        PramDesc_sSomethingChangedHereTargetArea.Description = "Input range."
        '
        'PramDesc_sSomethingChangedHereAreaNumber
        '
        PramDesc_sSomethingChangedHereAreaNumber.Description = "Area number."
        '
        'PramDesc_sHasharg1
        '
        PramDesc_sHasharg1.Description = "Optional. Object 1."
        '
        'PramDesc_sHasharg2
        '
        PramDesc_sHasharg2.Description = "Optional. Object 2."
        '
        'PramDesc_sHasharg3
        '
        PramDesc_sHasharg3.Description = "Optional. Object 3."
        '
        'PramDesc_sHasharg4
        '
        PramDesc_sHasharg4.Description = "Optional. Object 4."
        '
        'PramDesc_sHasharg5
        '
        PramDesc_sHasharg5.Description = "Optional. Object 5."
        '
        'PramDesc_sHash_arg6
        '
        PramDesc_sHash_arg6.Description = "Optional. Object 6."
        '
        'PramDesc_sHasharg7
        '
        PramDesc_sHasharg7.Description = "Optional. Object 7."
        '
        'PramDesc_sHasharg8
        '
        PramDesc_sHasharg8.Description = "Optional. Object 8."
        '
        'PramDesc_sHasharg9
        '
        PramDesc_sHasharg9.Description = "Optional. Object 9."
        '
        'PramDesc_sHasharg10
        '
        PramDesc_sHasharg10.Description = "Optional. Object 10."
        '
        'PramDesc_sMxRng
        '
        PramDesc_sMxRng.Description = "Input range."
        '
        'PramDesc_sMxTMatrix
        '
        PramDesc_sMxTMatrix.Description = "Input matrix."
        '
        'PramDesc_sMxSizeMatrix
        '
        PramDesc_sMxSizeMatrix.Description = "Input matrix."
        '
        'PramDesc_sMxSizeBase0
        '
        PramDesc_sMxSizeBase0.Description = "Optional. If base0 = TRUE (defautl) then the number of rows and columns are decreased by one."
        '
        'PramDesc_sMxIsRowMatrix
        '
        PramDesc_sMxIsRowMatrix.Description = "Input matrix."
        '
        'PramDesc_sMxIsColMatrix
        '
        PramDesc_sMxIsColMatrix.Description = "Input matrix."
        '
        'PramDesc_sMxGetElementMatrix
        '
        PramDesc_sMxGetElementMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetElementi
        '
        PramDesc_sMxGetElementi.Description = "Row number."
        '
        'PramDesc_sMxGetElementj
        '
        PramDesc_sMxGetElementj.Description = "Column number."
        '
        'PramDesc_sMxReplaceElementMatrixi
        '
        PramDesc_sMxReplaceElementMatrixi.Description = "Matrix."
        '
        'PramDesc_sMxReplaceElementj
        '
        PramDesc_sMxReplaceElementj.Description = "Row number."
        '
        'PramDesc_sMxReplaceElementvalue
        '
        PramDesc_sMxReplaceElementvalue.Description = "Column number."
        '
        'PramDesc_sMxGetRowMatrix
        '
        PramDesc_sMxGetRowMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetRowindex
        '
        PramDesc_sMxGetRowindex.Description = "Row number."
        '
        'PramDesc_sMxGetColMatrix
        '
        PramDesc_sMxGetColMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetColindex
        '
        PramDesc_sMxGetColindex.Description = "Column number."
        '
        'PramDesc_sMxGetRowsMatrix
        '
        PramDesc_sMxGetRowsMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetRowsfrom_index
        '
        PramDesc_sMxGetRowsfrom_index.Description = "Optional. Initial row number (default = 1)."
        '
        'PramDesc_sMxGetRowsto_index
        '
        PramDesc_sMxGetRowsto_index.Description = "Optional. Final row number (default = last row number)."
        '
        'PramDesc_sMxGetColsMatrix
        '
        PramDesc_sMxGetColsMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetColsfrom_index
        '
        PramDesc_sMxGetColsfrom_index.Description = "Optional. Initial column number (default = 1)."
        '
        'PramDesc_sMxGetColsto_index
        '
        PramDesc_sMxGetColsto_index.Description = "Optional. Final column number (default = last column number)."
        '
        'PramDesc_sMxDeleteRowMatrix
        '
        PramDesc_sMxDeleteRowMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDeleteRowindex
        '
        PramDesc_sMxDeleteRowindex.Description = "Row number."
        '
        'PramDesc_sMxDeleteColMatrix
        '
        PramDesc_sMxDeleteColMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDeleteColindex
        '
        PramDesc_sMxDeleteColindex.Description = "Column number."
        '
        'PramDesc_sMxReplaceRowMatrix
        '
        PramDesc_sMxReplaceRowMatrix.Description = "Matrix."
        '
        'PramDesc_sMxReplaceRowindex
        '
        PramDesc_sMxReplaceRowindex.Description = "Row number."
        '
        'PramDesc_sMxReplaceRowNewRow
        '
        PramDesc_sMxReplaceRowNewRow.Description = "New row vector."
        '
        'PramDesc_sMxReplaceColMatrix
        '
        PramDesc_sMxReplaceColMatrix.Description = "Matrix."
        '
        'PramDesc_sMxReplaceColindex
        '
        PramDesc_sMxReplaceColindex.Description = "Column number."
        '
        'PramDesc_sMxReplaceColNewCol
        '
        PramDesc_sMxReplaceColNewCol.Description = "New column vector."
        '
        'PramDesc_sMxGetSubMatrixMatrix
        '
        PramDesc_sMxGetSubMatrixMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetSubMatrixfrom_row
        '
        PramDesc_sMxGetSubMatrixfrom_row.Description = "Optional. Initial row number (default = 1)."
        '
        'PramDesc_sMxGetSubMatrixto_row
        '
        PramDesc_sMxGetSubMatrixto_row.Description = "Optional. Final row number (default = last row number)."
        '
        'PramDesc_sMxGetSubMatrixfrom_col
        '
        PramDesc_sMxGetSubMatrixfrom_col.Description = "Optional. Initial column number (default = 1)."
        '
        'PramDesc_sMxGetSubMatrixto_col
        '
        PramDesc_sMxGetSubMatrixto_col.Description = "Optional. Final column number (default = last column number)."
        '
        'PramDesc_sMxReplaceSubMatrixMatrix
        '
        PramDesc_sMxReplaceSubMatrixMatrix.Description = "Original matrix."
        '
        'PramDesc_sMxReplaceSubMatrixSubMatrix
        '
        PramDesc_sMxReplaceSubMatrixSubMatrix.Description = "New submatrix."
        '
        'PramDesc_sMxReplaceSubMatrixbegin_row
        '
        PramDesc_sMxReplaceSubMatrixbegin_row.Description = "Optional. Initial submatrix row number (default = 1)."
        '
        'PramDesc_sMxReplaceSubMatrixbegin_col
        '
        PramDesc_sMxReplaceSubMatrixbegin_col.Description = "Optional. Initial submatrix column number (default = 1)."
        '
        'PramDesc_sMxBindRowsMatrix
        '
        PramDesc_sMxBindRowsMatrix.Description = "Original matrix."
        '
        'PramDesc_sMxBindRowsrows
        '
        PramDesc_sMxBindRowsrows.Description = "Rows to insert."
        '
        'PramDesc_sMxBindRowsAfterRowNumber
        '
        PramDesc_sMxBindRowsAfterRowNumber.Description = "Optional. Last row number from which will be inserted the new line.  (default = last row number)."
        '
        'PramDesc_sMxBindColsMatrix
        '
        PramDesc_sMxBindColsMatrix.Description = "Original matrix."
        '
        'PramDesc_sMxBindColscols
        '
        PramDesc_sMxBindColscols.Description = "Columns to insert."
        '
        'PramDesc_sMxBindColsAfterColNumber
        '
        PramDesc_sMxBindColsAfterColNumber.Description = "Optional. Last column number from which will be inserted the new line.  (default = last column number)."
        '
        'PramDesc_sVecBindVector1
        '
        PramDesc_sVecBindVector1.Description = "Vector 1."
        '
        'PramDesc_sVecBindVector2
        '
        PramDesc_sVecBindVector2.Description = "Vector 2."
        '
        'PramDesc_sMxResizeMatrix
        '
        PramDesc_sMxResizeMatrix.Description = "Matrix."
        '
        'PramDesc_sMxResizenrow
        '
        PramDesc_sMxResizenrow.Description = "Desired number of rows."
        '
        'PramDesc_sMxResizencol
        '
        PramDesc_sMxResizencol.Description = "Desired number of columns."
        '
        'PramDesc_sMxRepeatvalue
        '
        PramDesc_sMxRepeatvalue.Description = "Value to reapeat."
        '
        'PramDesc_sMxRepeatntimes
        '
        PramDesc_sMxRepeatntimes.Description = "Number of times to repeat."
        '
        'PramDesc_sMxRepeatAsColumnVector
        '
        PramDesc_sMxRepeatAsColumnVector.Description = "Optional. Returns a column vector (default = TRUE)."
        '
        'PramDesc_sMxStackUpMatrix
        '
        PramDesc_sMxStackUpMatrix.Description = "Original matrix."
        '
        'PramDesc_sMxStackUpColMajorOrder
        '
        PramDesc_sMxStackUpColMajorOrder.Description = "Optional. Stack up elements using column-major order (default = TRUE)."
        '
        'PramDesc_sMxSumElementsMatrix_A
        '
        PramDesc_sMxSumElementsMatrix_A.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_A
        '
        PramDesc_sMxSumMatrix_A.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_B
        '
        PramDesc_sMxSumMatrix_B.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_C
        '
        PramDesc_sMxSumMatrix_C.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_D
        '
        PramDesc_sMxSumMatrix_D.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_E
        '
        PramDesc_sMxSumMatrix_E.Description = "Matrix."
        '
        'PramDesc_sMxSum_Matrix_F
        '
        PramDesc_sMxSum_Matrix_F.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_G
        '
        PramDesc_sMxSumMatrix_G.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_H
        '
        PramDesc_sMxSumMatrix_H.Description = "Matrix."
        '
        'PramDesc_sMxSumMatrix_I
        '
        PramDesc_sMxSumMatrix_I.Description = "Matrix."
        '
        'PramDesc_sMxNegateMatrix
        '
        PramDesc_sMxNegateMatrix.Description = "Matrix."
        '
        'PramDesc_sMxcMultMatrix
        '
        PramDesc_sMxcMultMatrix.Description = "Matrix."
        '
        'PramDesc_sMxcMultScalar
        '
        PramDesc_sMxcMultScalar.Description = "Scalar."
        '
        'PramDesc_sMxcSumMatrix
        '
        PramDesc_sMxcSumMatrix.Description = "Matrix."
        '
        'PramDesc_sMxcSumScalar
        '
        PramDesc_sMxcSumScalar.Description = "Scalar."
        '
        'PramDesc_sMxMultMatrix_A
        '
        PramDesc_sMxMultMatrix_A.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_B
        '
        PramDesc_sMxMultMatrix_B.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_C
        '
        PramDesc_sMxMultMatrix_C.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_D
        '
        PramDesc_sMxMultMatrix_D.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_E
        '
        PramDesc_sMxMultMatrix_E.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMult_Matrix_F
        '
        PramDesc_sMxMult_Matrix_F.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_G
        '
        PramDesc_sMxMultMatrix_G.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_H
        '
        PramDesc_sMxMultMatrix_H.Description = "Matrix or scalar."
        '
        'PramDesc_sMxMultMatrix_I
        '
        PramDesc_sMxMultMatrix_I.Description = "Matrix or scalar."
        '
        'PramDesc_sMxVectorMultMatrix
        '
        PramDesc_sMxVectorMultMatrix.Description = "Matrix."
        '
        'PramDesc_sMxVectorMultVector
        '
        PramDesc_sMxVectorMultVector.Description = "Row or column vector."
        '
        'PramDesc_sMxVectorDivMatrix
        '
        PramDesc_sMxVectorDivMatrix.Description = "Matrix."
        '
        'PramDesc_sMxVectorDivVector
        '
        PramDesc_sMxVectorDivVector.Description = "Row or column vector."
        '
        'PramDesc_sMxElemInvMatrix
        '
        PramDesc_sMxElemInvMatrix.Description = "Matrix."
        '
        'PramDesc_sMxElemPowerMatrix
        '
        PramDesc_sMxElemPowerMatrix.Description = "Matrix."
        '
        'PramDesc_sMxElemPowerPower
        '
        PramDesc_sMxElemPowerPower.Description = "Power."
        '
        'PramDesc_sMxElemExpMatrix
        '
        PramDesc_sMxElemExpMatrix.Description = "Matrix."
        '
        'PramDesc_sMxElemLogMatrix
        '
        PramDesc_sMxElemLogMatrix.Description = "Matrix."
        '
        'PramDesc_sMxElemLog10Matrix
        '
        PramDesc_sMxElemLog10Matrix.Description = "Matrix."
        '
        'PramDesc_sMxElemMultMatrix_A
        '
        PramDesc_sMxElemMultMatrix_A.Description = "Matrix."
        '
        'PramDesc_sMxElemMultMatrix_B
        '
        PramDesc_sMxElemMultMatrix_B.Description = "Matrix."
        '
        'PramDesc_sMxElemDivMatrix_A
        '
        PramDesc_sMxElemDivMatrix_A.Description = "Matrix."
        '
        'PramDesc_sMxElemDivMatrix_B
        '
        PramDesc_sMxElemDivMatrix_B.Description = "Matrix."
        '
        'PramDesc_sMxZerosnrow
        '
        PramDesc_sMxZerosnrow.Description = "Number of rows."
        '
        'PramDesc_sMxZerosncol
        '
        PramDesc_sMxZerosncol.Description = "Number of columns."
        '
        'PramDesc_sMxOnesnrow
        '
        PramDesc_sMxOnesnrow.Description = "Number of rows."
        '
        'PramDesc_sMxOnesncol
        '
        PramDesc_sMxOnesncol.Description = "Number of columns."
        '
        'PramDesc_sMxIdentityn
        '
        PramDesc_sMxIdentityn.Description = "Number of rows and columns."
        '
        'PramDesc_sMxInvMatrix
        '
        PramDesc_sMxInvMatrix.Description = "Matrix."
        '
        'PramDesc_sMxSolveMatrix_A
        '
        PramDesc_sMxSolveMatrix_A.Description = "Matrix A."
        '
        'PramDesc_sMxSolveMatrix_2
        '
        PramDesc_sMxSolveMatrix_2.Description = "Matrix B."
        '
        'PramDesc_sMxJoinOuterMatrix1
        '
        PramDesc_sMxJoinOuterMatrix1.Description = "Matrix."
        '
        'PramDesc_sMxJoinOuterMatrix2
        '
        PramDesc_sMxJoinOuterMatrix2.Description = "Matrix."
        '
        'PramDesc_sMxJoinOuterValueForMissingValues
        '
        PramDesc_sMxJoinOuterValueForMissingValues.Description = "Value for missing values."
        '
        'PramDesc_sMxIsSymmetricMatrix
        '
        PramDesc_sMxIsSymmetricMatrix.Description = "Matrix."
        '
        'PramDesc_sMxIsEqualMatrix_A
        '
        PramDesc_sMxIsEqualMatrix_A.Description = "Matrix A."
        '
        'PramDesc_sMxIsEqualMatrix_B
        '
        PramDesc_sMxIsEqualMatrix_B.Description = "Matrix B."
        '
        'PramDesc_sVecSequencefrom_number
        '
        PramDesc_sVecSequencefrom_number.Description = "Initial sequence number."
        '
        'PramDesc_sVecSequenceto_number
        '
        PramDesc_sVecSequenceto_number.Description = "Final sequence number."
        '
        'PramDesc_sVecSequencestep_number
        '
        PramDesc_sVecSequencestep_number.Description = "Optional. Step size."
        '
        'PramDesc_sVecSequenceAsCol
        '
        PramDesc_sVecSequenceAsCol.Description = "Optional. Returns a column vector (default = TRUE)."
        '
        'PramDesc_sVecSeparateVector
        '
        PramDesc_sVecSeparateVector.Description = "Vector."
        '
        'PramDesc_sVecSeparateNumberOfPiles
        '
        PramDesc_sVecSeparateNumberOfPiles.Description = "Number of columns."
        '
        'PramDesc_sVecSeparateStartupPileNumber
        '
        PramDesc_sVecSeparateStartupPileNumber.Description = "Optional. Column to put the first element (default = 1)."
        '
        'PramDesc_sVecSeparateColMajorOrder
        '
        PramDesc_sVecSeparateColMajorOrder.Description = "Optional. Separate elements using column-major order (default = TRUE)."
        '
        'PramDesc_sVecOrderVector
        '
        PramDesc_sVecOrderVector.Description = "Vector."
        '
        'PramDesc_sVecOrderAscending
        '
        PramDesc_sVecOrderAscending.Description = "Optional. Sort in ascending order (default = TRUE)."
        '
        'PramDesc_sVecSortVector
        '
        PramDesc_sVecSortVector.Description = "Vector."
        '
        'PramDesc_sVecSortAscending
        '
        PramDesc_sVecSortAscending.Description = "Optional. Sort in ascending order (default = TRUE)."
        '
        'PramDesc_sSetGlobalPersistentVariableVariableName
        '
        PramDesc_sSetGlobalPersistentVariableVariableName.Description = "Name of the variable."
        '
        'PramDesc_sSetGlobalPersistentVariableVariableValueDbl
        '
        PramDesc_sSetGlobalPersistentVariableVariableValueDbl.Description = "Value to store, if it is a number."
        '
        'PramDesc_sSetGlobalPersistentVariableVariableValueString
        '
        PramDesc_sSetGlobalPersistentVariableVariableValueString.Description = "Value to store, if it is a string."
        '
        'PramDesc_sMxPercentileMatrix
        '
        PramDesc_sMxPercentileMatrix.Description = "Matrix."
        '
        'PramDesc_sMxPercentilePercentile
        '
        PramDesc_sMxPercentilePercentile.Description = "Percentile (number from 0 to 1)."
        '
        'PramDesc_sMxPercentileByCol
        '
        PramDesc_sMxPercentileByCol.Description = "Optional. Calculate percentile using the matrix columns (default = TRUE)."
        '
        'PramDesc_sMxCountMatrix
        '
        PramDesc_sMxCountMatrix.Description = "Matrix."
        '
        'PramDesc_sGetStringBetweenCharactersTargetString
        '
        PramDesc_sGetStringBetweenCharactersTargetString.Description = "Target string."
        '
        'PramDesc_sGetStringBetweenCharactersCharacters
        '
        PramDesc_sGetStringBetweenCharactersCharacters.Description = "Vector of characters."
        '
        'PramDesc_sGetStringBetweenCharactersNumOccur
        '
        PramDesc_sGetStringBetweenCharactersNumOccur.Description = "Number of occurrence"
        '
        'PramDesc_sGetStringBetweenCharactersStartingFrom
        '
        PramDesc_sGetStringBetweenCharactersStartingFrom.Description = "Initial character position to start the search."
        '
        'PramDesc_sGetGlobalPersistentVariableVariableName
        '
        PramDesc_sGetGlobalPersistentVariableVariableName.Description = "Name of the variable."
        '
        'PramDesc_sGetGlobalPersistentVariableIsNumeric
        '
        PramDesc_sGetGlobalPersistentVariableIsNumeric.Description = "Is the variable a number?"
        '
        'PramDesc_sMxElementApplyMatrix
        '
        PramDesc_sMxElementApplyMatrix.Description = "Matrix."
        '
        'PramDesc_sMxElementApplyExpression
        '
        PramDesc_sMxElementApplyExpression.Description = "Formula expression. Example: ""[x]^2""."
        '
        'PramDesc_sMxElementApplyvariable
        '
        PramDesc_sMxElementApplyvariable.Description = "String that represents matrix elements. Example: ""[x]""."
        '
        'PramDesc_sMxRowApplyMatrix
        '
        PramDesc_sMxRowApplyMatrix.Description = "Matrix."
        '
        'PramDesc_sMxRowApplyExpression
        '
        PramDesc_sMxRowApplyExpression.Description = "Formula expression. Example: ""sum([x])+Sheet1!$A$1""."
        '
        'PramDesc_sMxRowApplyvariable
        '
        PramDesc_sMxRowApplyvariable.Description = "String that represents matrix elements. Example: ""[x]""."
        '
        'PramDesc_sMxColApplyMatrix
        '
        PramDesc_sMxColApplyMatrix.Description = "Matrix."
        '
        'PramDesc_sMxColApplyExpression
        '
        PramDesc_sMxColApplyExpression.Description = "Formula expression. Example: ""sum([x])+Sheet1!$A$1""."
        '
        'PramDesc_sMxColApplyvariable
        '
        PramDesc_sMxColApplyvariable.Description = "String that represents matrix elements. Example: ""[x]""."
        '
        'PramDesc_sEvaluateExpressionExpression
        '
        PramDesc_sEvaluateExpressionExpression.Description = "Formula expression. Example: ""[x]^2+[y]^3+Sheet1!A1""."
        '
        'PramDesc_sEvaluateExpressionvariable1
        '
        PramDesc_sEvaluateExpressionvariable1.Description = "Optional. String that represents the first variable. Example: ""[x]""."
        '
        'PramDesc_sEvaluateExpressionvalue1
        '
        PramDesc_sEvaluateExpressionvalue1.Description = "Optional. First variable value . Example: 2."
        '
        'PramDesc_sEvaluateExpressionvariable2
        '
        PramDesc_sEvaluateExpressionvariable2.Description = "Optional. String that represents the second variable. Example: ""[y]""."
        '
        'PramDesc_sEvaluateExpressionvalue2
        '
        PramDesc_sEvaluateExpressionvalue2.Description = "Optional. Second variable value . Example: 2."
        '
        'PramDesc_sMxDecompositionLUMatrix
        '
        PramDesc_sMxDecompositionLUMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDecompositionLULU_L_U
        '
        PramDesc_sMxDecompositionLULU_L_U.Description = "Optional. ""LU"" returns L and U, ""L"" returns L and ""U"" returns U (default = ""LU"")."
        '
        'PramDesc_sMxDecompositionQRMatrix
        '
        PramDesc_sMxDecompositionQRMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDecompositionQRQR_Q_R
        '
        PramDesc_sMxDecompositionQRQR_Q_R.Description = "Optional. ""QR"" returns Q and R, ""Q"" returns Q and ""R"" returns R (default = ""QR"")."
        '
        'PramDesc_sMxDecompositionSingularValueMatrix
        '
        PramDesc_sMxDecompositionSingularValueMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDecompositionSingularValueUDV_U_D_V
        '
        PramDesc_sMxDecompositionSingularValueUDV_U_D_V.Description = "Optional. ""UDV"" returns U, D and V, ""U"" returns U, ""D"" returns ""D"" and ""V"" returns V (default = ""UDV"")."
        '
        'PramDesc_sMxPrincipalComponentAnalysisVarianceMatrix
        '
        PramDesc_sMxPrincipalComponentAnalysisVarianceMatrix.Description = "Matrix."
        '
        'PramDesc_sMxPrincipalComponentAnalysisNumberOfPrincipalComponents
        '
        PramDesc_sMxPrincipalComponentAnalysisNumberOfPrincipalComponents.Description = "Number of principal components."
        '
        'PramDesc_sMxDecompositionEigenMatrix
        '
        PramDesc_sMxDecompositionEigenMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDecompositionEigenLV_L_V
        '
        PramDesc_sMxDecompositionEigenLV_L_V.Description = "Optional. ""LV"" returns L and V, ""L"" returns L and ""V"" returns V (default = ""LV"")."
        '
        'PramDesc_sMxIsPositiveDefiniteMatrix
        '
        PramDesc_sMxIsPositiveDefiniteMatrix.Description = "Matrix."
        '
        'PramDesc_sMxCovarianceMatrix
        '
        PramDesc_sMxCovarianceMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxCovarianceByCol
        '
        PramDesc_sMxCovarianceByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxCorrelationMatrix
        '
        PramDesc_sMxCorrelationMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxCorrelationByCol
        '
        PramDesc_sMxCorrelationByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxCorrelationPValuesMatrix
        '
        PramDesc_sMxCorrelationPValuesMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxCorrelationPValuesByCol
        '
        PramDesc_sMxCorrelationPValuesByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxMeanMatrix
        '
        PramDesc_sMxMeanMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxMeanByCol
        '
        PramDesc_sMxMeanByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxMaximumMatrix
        '
        PramDesc_sMxMaximumMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxMaximumByCol
        '
        PramDesc_sMxMaximumByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxMinimumMatrix
        '
        PramDesc_sMxMinimumMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxMinimumByCol
        '
        PramDesc_sMxMinimumByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxStandardDeviationPopulationMatrix
        '
        PramDesc_sMxStandardDeviationPopulationMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxStandardDeviationPopulationByCol
        '
        PramDesc_sMxStandardDeviationPopulationByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxVariancePopulationMatrix
        '
        PramDesc_sMxVariancePopulationMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxVariancePopulationByCol
        '
        PramDesc_sMxVariancePopulationByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxStandardDeviationMatrix
        '
        PramDesc_sMxStandardDeviationMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxStandardDeviationByCol
        '
        PramDesc_sMxStandardDeviationByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxVarianceMatrix
        '
        PramDesc_sMxVarianceMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxVarianceByCol
        '
        PramDesc_sMxVarianceByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxSkewnessMatrix
        '
        PramDesc_sMxSkewnessMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxSkewnessByCol
        '
        PramDesc_sMxSkewnessByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxSkewnessPopulationMatrix
        '
        PramDesc_sMxSkewnessPopulationMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxSkewnessPopulationByCol
        '
        PramDesc_sMxSkewnessPopulationByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxKurtosisMatrix
        '
        PramDesc_sMxKurtosisMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxKurtosisByCol
        '
        PramDesc_sMxKurtosisByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxKurtosisPopulationMatrix
        '
        PramDesc_sMxKurtosisPopulationMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxKurtosisPopulationByCol
        '
        PramDesc_sMxKurtosisPopulationByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxGetChangeMatrix
        '
        PramDesc_sMxGetChangeMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxGetChangeByCol
        '
        PramDesc_sMxGetChangeByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxPercentageChangeMatrix
        '
        PramDesc_sMxPercentageChangeMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxPercentageChangeByCol
        '
        PramDesc_sMxPercentageChangeByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxReturnsSimpleMatrix
        '
        PramDesc_sMxReturnsSimpleMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxReturnsSimpleByCol
        '
        PramDesc_sMxReturnsSimpleByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxExponentialGrowthRateMatrix
        '
        PramDesc_sMxExponentialGrowthRateMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxExponentialGrowthRateByCol
        '
        PramDesc_sMxExponentialGrowthRateByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxReturnsCompoundMatrix
        '
        PramDesc_sMxReturnsCompoundMatrix.Description = "Series matrix."
        '
        'PramDesc_sMxReturnsCompoundByCol
        '
        PramDesc_sMxReturnsCompoundByCol.Description = "Optional. Presumes that series are in columns (default = TRUE)."
        '
        'PramDesc_sMxCorrelationToPositiveDefiniteCorrelationMatrix
        '
        PramDesc_sMxCorrelationToPositiveDefiniteCorrelationMatrix.Description = "Correlation matrix."
        '
        'PramDesc_sMxDecompositionCholeskyMatrix
        '
        PramDesc_sMxDecompositionCholeskyMatrix.Description = "Matrix."
        '
        'PramDesc_sMxDiagonalizeVector
        '
        PramDesc_sMxDiagonalizeVector.Description = "Vector."
        '
        'PramDesc_sMxGetDiagonalMatrix
        '
        PramDesc_sMxGetDiagonalMatrix.Description = "Matrix."
        '
        'PramDesc_sMxGetDiagonalColVector
        '
        PramDesc_sMxGetDiagonalColVector.Description = "Optional. Returns a column vector (default = TRUE)."
        '
        'PramDesc_sMxPseudoInverseMatrix
        '
        PramDesc_sMxPseudoInverseMatrix.Description = "Matrix."
        '
        'PramDesc_sMxIsSingularMatrix
        '
        PramDesc_sMxIsSingularMatrix.Description = "Matrix."
        '
        'PramDesc_sMxToStringMatrix
        '
        PramDesc_sMxToStringMatrix.Description = "Matrix."
        '
        'PramDesc_sMxOrderByMatrix
        '
        PramDesc_sMxOrderByMatrix.Description = "Matrix."
        '
        'PramDesc_sMxOrderByIndex
        '
        PramDesc_sMxOrderByIndex.Description = "Row or column index number."
        '
        'PramDesc_sMxOrderByByCol
        '
        PramDesc_sMxOrderByByCol.Description = "Optional. Presumes that series are in column (default = TRUE)."
        '
        'PramDesc_sMxOrderByAscending
        '
        PramDesc_sMxOrderByAscending.Description = "Optional. Order in ascending order (default = TRUE)."
        '
        'PramDesc_sMxHashMatrix
        '
        PramDesc_sMxHashMatrix.Description = "Matrix."
        '
        'PramDesc_sRemainderdivisor
        '
        PramDesc_sRemainderdivisor.Description = "Divisor."
        '
        'PramDesc_sRemainderquotient
        '
        PramDesc_sRemainderquotient.Description = "Quotient."
        '
        'PramDesc_sErrorFunctionx
        '
        PramDesc_sErrorFunctionx.Description = "Value."
        '
        'PramDesc_sComplementaryErrorFunctionx
        '
        PramDesc_sComplementaryErrorFunctionx.Description = "Value."
        '
        'PramDesc_sInverseErrorFunctionx
        '
        PramDesc_sInverseErrorFunctionx.Description = "Value."
        '
        'PramDesc_sInverseComplementaryErrorFunctionx
        '
        PramDesc_sInverseComplementaryErrorFunctionx.Description = "Value."
        '
        'PramDesc_sGammaFunctionx
        '
        PramDesc_sGammaFunctionx.Description = "Value."
        '
        'PramDesc_sGammaFunctionLnx
        '
        PramDesc_sGammaFunctionLnx.Description = "Value."
        '
        'PramDesc_sBetaFunctiona
        '
        PramDesc_sBetaFunctiona.Description = "Value."
        '
        'PramDesc_sBetaFunctionb
        '
        PramDesc_sBetaFunctionb.Description = "Value."
        '
        'PramDesc_sIncompleteBetaFunctiona
        '
        PramDesc_sIncompleteBetaFunctiona.Description = "Value."
        '
        'PramDesc_sIncompleteBetaFunctionb
        '
        PramDesc_sIncompleteBetaFunctionb.Description = "Value."
        '
        'PramDesc_sIncompleteBetaFunctionx
        '
        PramDesc_sIncompleteBetaFunctionx.Description = "Value."
        '
        'PramDesc_sIncompleteGammaa
        '
        PramDesc_sIncompleteGammaa.Description = "Value."
        '
        'PramDesc_sIncompleteGammax
        '
        PramDesc_sIncompleteGammax.Description = "Value."
        '
        'PramDesc_sGetSimulationDataSelectedSampleSimNumber
        '
        PramDesc_sGetSimulationDataSelectedSampleSimNumber.Description = "Sample number."
        '
        'PramDesc_sGetSimulationDataSelectedSampleSampleNumber
        '
        PramDesc_sGetSimulationDataSelectedSampleSampleNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationRangeSimNumber
        '
        PramDesc_sGetSimulationRangeSimNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationSheetSimNumber
        '
        PramDesc_sGetSimulationSheetSimNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationWorkbookSimNumber
        '
        PramDesc_sGetSimulationWorkbookSimNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationTimeSimNumber
        '
        PramDesc_sGetSimulationTimeSimNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationElapsedTimeSimNumber
        '
        PramDesc_sGetSimulationElapsedTimeSimNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationDataSelectedElementSimNumber
        '
        PramDesc_sGetSimulationDataSelectedElementSimNumber.Description = "Simulation range identifier number."
        '
        'PramDesc_sGetSimulationDataSelectedElementRowNumber
        '
        PramDesc_sGetSimulationDataSelectedElementRowNumber.Description = "Element relative row number."
        '
        'PramDesc_sGetSimulationDataSelectedElementColNumber
        '
        PramDesc_sGetSimulationDataSelectedElementColNumber.Description = "Element relative column number."
        '
        'PramDesc_sGetSimulationDataSelectedElementFromSample
        '
        PramDesc_sGetSimulationDataSelectedElementFromSample.Description = "Optional. Start sample number (default = 1)."
        '
        'PramDesc_sGetSimulationDataSelectedElementToSample
        '
        PramDesc_sGetSimulationDataSelectedElementToSample.Description = "Optional. Final sample number (default = last sample)."

    End Sub

End Class
