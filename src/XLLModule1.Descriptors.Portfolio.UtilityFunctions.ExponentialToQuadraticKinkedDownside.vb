' Declares, inside the partial Add-in Express XLL module, the descriptor fields that stand for
' Excel worksheet functions and their arguments. Each ADXExcelFunctionDescriptor field is followed
' by the ADXExcelParameterDescriptor fields whose names begin with that function's name, so the
' groups can be read from the naming alone. The fields hold no logic and are Nothing until they
' are assigned. Option Explicit On makes any undeclared variable name in this file a compile
' error.
Option Explicit On
Imports NorneTec.DSP
Imports NorneTec.DSP.ProcessingMultiDimensionalArray
Imports NorneTec.DSP.ManagingMultiDimensionalArray
Imports DSP.ManagingMultiDimensionalArray
Imports DSP.ProcessingMultiDimensionalArray
Imports System.Object
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports YahooFinanceAPI

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    ''' <summary>
    ''' Fields are Friend WithEvents, so Handles clauses in this class can bind to descriptor
    ''' events. Assigning a new instance to the field moves those handlers to it. These first two
    ''' fields use a ModelKernel name prefix, and no function descriptor with that prefix is
    ''' declared in this file.
    ''' </summary>
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_ModelKernelVectorOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The parameter descriptors from here down to the intercept and kernel fields all share this
    ''' function's Predicted prefix. Keep any new argument field inside the group, because the
    ''' shared prefix is the only link between a function and its parameters in these declarations.
    ''' </summary>
    Friend WithEvents FunDesc_sMachineLearning_SupportVectorRegression_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrixForPrediction As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedExplanatoryVariablesMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedSupportVectorObservationNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedIntercept As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMachineLearning_SupportVectorRegression_PredictedKernelVectorOfParameters As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The utility-function groups start here. Each group has a value parameter and a
    ''' full-report-string parameter. Groups then differ only in how many letter-suffixed parameters
    ''' follow. This first group has one such parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ExponentialWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_Exponentiala As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Same shape as the group above: a value, a report string and one letter-suffixed parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_Power As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_Powera As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Again one letter-suffixed parameter after the value and report-string fields.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_GeneralizedLog As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_GeneralizedLogWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_GeneralizedLoga As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has three letter-suffixed parameters, a through c. Renaming one of them breaks
    ''' the prefix-plus-suffix naming that the other groups follow.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_Quadratic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_QuadraticWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_Quadratica As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_Quadraticb As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_Quadraticc As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has the most letter-suffixed parameters in the file: four, a through d. Together
    ''' with the value and report string, that makes six parameter fields.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_DoubleExponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_DoubleExponentialWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_DoubleExponentiala As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_DoubleExponentialb As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_DoubleExponentialc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_DoubleExponentiald As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Three letter-suffixed parameters, a through c, follow the value and report string.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_LinearTimesExponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentiala As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialb As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearTimesExponentialc As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Two letter-suffixed parameters, a and b, follow the value and report string.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_MixedPowerAndExponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentialWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentialWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentiala As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedPowerAndExponentialb As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has a target value parameter between the report string and its single
    ''' letter-suffixed parameter, q. It is the only group in this file that declares a target
    ''' field.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownside As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideTargetWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Last field before End Class. A new descriptor added after it, without a name prefix that
    ''' matches an existing function, would not belong visibly to any group.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_QuadraticKinkedDownsideq As AddinExpress.MSO.ADXExcelParameterDescriptor
End Class ' XLLModule1
