Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Every field is WithEvents, so assigning a new descriptor to one detaches any Handles-clause
    ''' handlers from the old instance and attaches them to the new one.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanRelativeViews As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The mean function's tau, risk-aversion and year-fraction inputs are separate descriptor
    ''' fields, so each is its own argument in the worksheet function. Each can be described or
    ''' changed without touching the others.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanTau As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanRiskAversionOfMarketPortfolio As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' These mean fields start at relative views and end at year fraction. The covariance set below
    ''' declares the same four in the same order, so the two lists can be checked against each other
    ''' field by field.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanYearFractionOfInputtedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The covariance function repeats the mean function's relative views, tau, risk aversion and
    ''' year-fraction parameters under its own names, so a change to one set usually needs the same
    ''' change in the other.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_CovarianceBlackAndLitterman As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Covariance, sample size, market weights and absolute views appear only in the covariance
    ''' descriptors in this class part. The four fields after them mirror the mean fields above.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanSampleSize As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanMarketWeights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanAbsoluteViews As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' From relative views onward, the names match the mean fields with Mean replaced by
    ''' Covariance. A search on the suffix finds both members of each pair.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanRelativeViews As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanTau As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanRiskAversionOfMarketPortfolio As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CovarianceBlackAndLittermanYearFractionOfInputtedReturns As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The forward Model function and its parameters are linked here only by the shared name
    ''' prefix. Renaming the function field without renaming its parameter fields hides that link.
    ''' </summary>
    Friend WithEvents FunDesc_sForwardStepwiseRegression_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sForwardStepwiseRegression_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sForwardStepwiseRegression_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Entry and leave thresholds are two descriptors rather than one. A worksheet call therefore
    ''' gives them as two distinct arguments.
    ''' </summary>
    Friend WithEvents PramDesc_sForwardStepwiseRegression_ModelPValueEntry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sForwardStepwiseRegression_ModelPValueLeave As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Predicted keeps the same p-value entry and leave thresholds as Model but takes out-of-sample
    ''' regressors instead of variable names.
    ''' </summary>
    Friend WithEvents FunDesc_sForwardStepwiseRegression_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Predicted declares its own time-series descriptor instead of reusing the Model field.
    ''' Changing one function's argument description leaves the other's as it is.
    ''' </summary>
    Friend WithEvents PramDesc_sForwardStepwiseRegression_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sForwardStepwiseRegression_PredictedPValueEntry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sForwardStepwiseRegression_PredictedPValueLeave As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Out-of-sample regressors take the place that variable names hold in Model. In declaration
    ''' order they come after both thresholds.
    ''' </summary>
    Friend WithEvents PramDesc_sForwardStepwiseRegression_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The backward stepwise descriptors match the forward ones parameter for parameter, so the two
    ''' families should stay in step.
    ''' </summary>
    Friend WithEvents FunDesc_sBackwardStepwiseRegression_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The backward Model parameters use the same four suffixes as the forward Model parameters. A
    ''' replace of Forward with Backward in a name gives its counterpart.
    ''' </summary>
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_ModelPValueEntry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_ModelPValueLeave As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The backward Predicted function repeats the forward Predicted argument list: time series,
    ''' both thresholds, then out-of-sample regressors.
    ''' </summary>
    Friend WithEvents FunDesc_sBackwardStepwiseRegression_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_PredictedPValueEntry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_PredictedPValueLeave As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This field ends the stepwise descriptors. Every stepwise function here has a time-series
    ''' argument, and only the Model functions take variable names.
    ''' </summary>
    Friend WithEvents PramDesc_sBackwardStepwiseRegression_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The generalized linear descriptors take no p-value thresholds. Each link function gets a
    ''' Model function with time series and variable names, and a Predicted function with time
    ''' series and out-of-sample regressors.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_BinomialLogit_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Logit, probit and complementary log-log differ only in the link part of their field names. A
    ''' parameter added to one binomial family would need a matching field in the other two.
    ''' </summary>
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialLogit_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sGeneralizedLinearRegression_BinomialLogit_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The logit Predicted pair drops the variable names and adds out-of-sample regressors,
    ''' matching the pattern the stepwise Predicted functions use apart from thresholds.
    ''' </summary>
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialLogit_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The probit fields copy the logit fields with Logit replaced by Probit, in the same order:
    ''' Model with two parameters, then Predicted with two.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_BinomialProbit_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialProbit_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sGeneralizedLinearRegression_BinomialProbit_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialProbit_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The complementary log-log group follows the same four-field layout. Its names are the
    ''' longest here, so a typo in the link part is easy to miss.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_ModelVariablesNames As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The Predicted time series and out-of-sample regressors for this link complete the third
    ''' binomial pair.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedTimeSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGeneralizedLinearRegression_BinomialComplementaryLogLog_PredictedRegressorsOutOfSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This is the only Poisson descriptor in this class part, and it uses a log link rather than
    ''' one of the three binomial links. As a WithEvents field with no initializer, it holds Nothing
    ''' until a descriptor is assigned.
    ''' </summary>
    Friend WithEvents FunDesc_sGeneralizedLinearRegression_PoissonLog_Model As AddinExpress.MSO.ADXExcelFunctionDescriptor

End Class
