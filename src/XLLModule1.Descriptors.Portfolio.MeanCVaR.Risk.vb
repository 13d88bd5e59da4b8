' Declares the Add-in Express descriptor objects that describe portfolio worksheet functions and
' their arguments to Excel: mean-CVaR optimisation, portfolio return, variance and risk, value at
' risk, CVaR and Black-Litterman. Each function descriptor field is followed by the parameter
' descriptors whose names repeat its suffix, so a function's argument list reads in declaration
' order. The fields are WithEvents, so methods of this partial class can handle their events with
' Handles clauses, and they hold Nothing until something assigns them. Being Friend, each name is
' visible across the assembly, so renaming one affects every reference to it.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule
#Region " Add-in Express Excel Parameter Descriptor(s) "
    ''' <summary>
    ''' These two parameter descriptors carry an EfficientFrontierMeanCVaR prefix that matches no
    ''' function descriptor in this list, unlike every other parameter field here.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMeanCVaRNumberOfFrontierPoints As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMeanCVaRLastPointMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The MeanCVaR group takes a target return, a significance level, a returns series and a
    ''' long-only flag.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MeanCVaR As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRTargetReturn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRSignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The MinimumCVaR variant drops the target return and keeps only significance level, returns
    ''' series and long-only.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MeanCVaRMinimumCVaR As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRMinimumCVaRSignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRMinimumCVaRReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRMinimumCVaRLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Tangency variant swaps the target for a risk-free rate and keeps the other three
    ''' arguments.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MeanCVaRTangency As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRTangencyRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRTangencySignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRTangencyReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaRTangencyLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' MeanCVaR2 takes a target CVaR where MeanCVaR takes a target return; its other three
    ''' arguments are the same.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MeanCVaR2 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaR2TargetCVaR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaR2SignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaR2ReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanCVaR2LongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Return and Mean each pair a mean argument with weights, while Variance, StandardDeviation
    ''' and Risk pair a covariance argument with weights; the lower-case "weights" suffix is part of
    ''' the field names as written.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_Return As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_ReturnMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Returnweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sPortfolio_Mean As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Meanweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sPortfolio_Variance As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_VarianceCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Varianceweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sPortfolio_StandardDeviation As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_StandardDeviationCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_StandardDeviationweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sPortfolio_Risk As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_RiskCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Riskweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The parametric-normal value at risk takes six arguments: mean, covariance, weights,
    ''' significance level, notional and horizon.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_ValueAtRiskParametricNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_ValueAtRiskParametricNormalMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_ValueAtRiskParametricNormalCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_ValueAtRiskParametricNormalweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_ValueAtRiskParametricNormalSignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_ValueAtRiskParametricNormalNotional As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_ValueAtRiskParametricNormalHorizon As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The historical CVaR takes a returns series with weights, a significance level and a
    ''' notional.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_CVaRHistorical As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalweights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalSignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalNotional As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The individual-asset form has no weights argument, leaving returns series, significance
    ''' level and notional.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_CVaRHistoricalIndividualAsset As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalIndividualAssetReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalIndividualAssetSignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_CVaRHistoricalIndividualAssetNotional As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Black-Litterman mean takes covariance, sample size, market weights and absolute views.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MeanBlackAndLitterman As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanSampleSize As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanMarketWeights As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanBlackAndLittermanAbsoluteViews As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
