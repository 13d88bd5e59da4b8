' Declares Add-in Express descriptor fields on the partial XLLModule1 add-in module. Each field
' stands for one worksheet function or one function argument. The functions cover generalized
' linear regression fitting and prediction for four family and link pairs, kernel computation,
' support vector machine fitting and prediction, and support vector regression fitting. Fields are
' grouped by function: each FunDesc_ field is followed by PramDesc_ fields whose names extend its
' name. Declaring the fields creates no descriptors; each holds Nothing until assigned. WithEvents
' makes any Handles-clause handler follow whatever object is assigned.
Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Excel Function Designs"

    ''' <summary>
    ''' Parameter field names join the function name with the argument name, here PoissonLog_Model
    ''' plus TimeSeries. Renaming a function therefore means renaming each of its parameter fields
    ''' to keep the groups readable.
    ''' </summary>
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_PoissonLog_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Poisson prediction function takes a time series plus out-of-sample regressors. Gamma and
    ''' inverse Gaussian follow the same two-argument prediction pattern.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_PoissonLog_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_PoissonLog_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The negative binomial model adds a k argument to the time-series and variable-names pair
    ''' used by the Poisson model.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Modelk As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' k is declared again for prediction, so the model and prediction functions each take their
    ''' own k argument. Adding an argument to one of them does not add it to the other.
    ''' </summary>
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_Predictedk As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_NegativeBinomialLog_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The gamma model declares the same two arguments as the other two-argument model groups: a
    ''' time series and variable names.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_GammaReciprocal_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_GammaReciprocal_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_GammaReciprocal_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The inverse Gaussian group repeats the gamma layout of a two-argument model and a
    ''' two-argument prediction.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The kernel function takes a data matrix, a kernel name and a vector of parameters. The
    ''' kernel name and parameter-vector arguments appear again in the support vector machine model
    ''' and prediction groups below.
    ''' </summary>
    Friend WithEvents FunDesc_sMachineLearning_ComputeKernel As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMachineLearning_ComputeKernelDataMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_ComputeKernelKernelName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_ComputeKernelKernelVectorOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The support vector machine model has five arguments: a data matrix, variable names, an error
    ''' penalty given as one value or a vector, a kernel name, and kernel parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sMachineLearning_SupportVectorMachine_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_ModelDataMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_ModelErrorPenaltyValueOrVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_ModelKernelVectorOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The support vector machine prediction function has nine argument fields, the largest group
    ''' in the file. Besides the matrix to predict and a score-or-classification switch, it takes
    ''' the response vector, the explanatory matrix, support-vector values, support-vector
    ''' observation numbers, an intercept and the kernel arguments. The fitted model therefore
    ''' reaches the prediction function as separate arguments rather than as one value.
    ''' </summary>
    Friend WithEvents FunDesc_sMachineLearning_SupportVectorMachine_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrixForPrediction As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedPredictionType_ScoreOrClassification As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedResponseVariableVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedExplanatoryVariablesMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedSupportVectorObservationNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedIntercept As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedKernelName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorMachine_PredictedOptionalKernelVectorOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The support vector regression model starts with the same three arguments as the support
    ''' vector machine model: a data matrix, variable names and an error penalty value or vector.
    ''' </summary>
    Friend WithEvents FunDesc_sMachineLearning_SupportVectorRegression_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_ModelDataMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_ModelErrorPenaltyValueOrVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' NonPenalizedErrorSize is the one argument the regression model has that the classifier model
    ''' lacks.
    ''' </summary>
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_ModelNonPenalizedErrorSize As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

End Class
