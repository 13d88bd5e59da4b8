' Declares the descriptor objects through which an Add-in Express XLL module exposes worksheet
' functions for business-day date sequences and for portfolio selection (Markowitz, mean-variance
' and mean-CVaR). Each function has one ADXExcelFunctionDescriptor, followed by one
' ADXExcelParameterDescriptor per argument. Names follow a fixed pattern: FunDesc_ plus the
' function name, and PramDesc_ plus that function name plus the argument name, so each parameter
' field can be matched to its function by prefix. All fields are Friend and WithEvents, so they
' are Nothing until assigned, and any Handles clause on them follows whichever instance is
' currently assigned.
Imports AddinExpress.MSO
Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' This group takes three arguments: a reference date, a count of quarters and a ByCol flag.
    ''' The year, last-day-in-month, last-day-in-quarter and last-day-in-year groups below repeat
    ''' the same triple, each with its count named for its own period.
    ''' </summary>
    Friend WithEvents FunDesc_sSequenceOfFirstBusinessDayInQuarter As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sSequenceOfFirstBusinessDayInQuarterReferenceDate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfFirstBusinessDayInQuarterNumberOfQuarters As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfFirstBusinessDayInQuarterByCol As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This group follows the same reference-date, count and ByCol pattern as the quarter group,
    ''' with NumberOfYears as the count.
    ''' </summary>
    Friend WithEvents FunDesc_sSequenceOfFirstBusinessDayInYear As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sSequenceOfFirstBusinessDayInYearReferenceDate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfFirstBusinessDayInYearNumberOfYears As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfFirstBusinessDayInYearByCol As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The last-business-day groups begin here. Only the last-day family has a month variant; among
    ''' these fields there is no first-business-day-in-month descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sSequenceOfLastBusinessDayInMonth As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInMonthReferenceDate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInMonthNumberOfMonths As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInMonthByCol As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sSequenceOfLastBusinessDayInQuarter As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInQuarterReferenceDate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInQuarterNumberOfQuarters As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInQuarterByCol As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sSequenceOfLastBusinessDayInYear As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInYearReferenceDate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInYearNumberOfYears As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sSequenceOfLastBusinessDayInYearByCol As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Unlike the sequence groups, this function takes a start date and a count of business days,
    ''' and it has no ByCol argument.
    ''' </summary>
    Friend WithEvents FunDesc_sBusinessDaysAfter As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sBusinessDaysAfterStartDate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBusinessDaysAfterNumberOfBusinessDays As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This function takes a target return, the mean vector, the covariance and a LongOnly flag.
    ''' Markowitz2 below swaps the target return for a target standard deviation and keeps the other
    ''' three arguments, declared in the same order.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_Markowitz As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzTargetReturn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sPortfolio_Markowitz2 As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_Markowitz2TargetStandardDeviation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Markowitz2Mean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Markowitz2Covariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_Markowitz2LongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This function needs only the covariance and the LongOnly flag, with no mean vector and no
    ''' target.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MarkowitzMinimumVariance As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzMinimumVarianceCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzMinimumVarianceLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This function adds a risk-free rate ahead of the mean, covariance and LongOnly arguments
    ''' shared with the other Markowitz functions.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MarkowitzTangency As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzTangencyRiskFreeRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzTangencyMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzTangencyCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MarkowitzTangencyLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The frontier function takes the mean, covariance and LongOnly arguments, plus a number of
    ''' frontier points and a mean for the last point.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_EfficientFrontierMarkowitz As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMarkowitzMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMarkowitzCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMarkowitzLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMarkowitzNumberOfFrontierPoints As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMarkowitzLastPointMean As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This function has the same four arguments as FunDesc_sPortfolio_Markowitz (target return,
    ''' mean, covariance, LongOnly), but under its own separate descriptor fields.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_MeanVariance As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanVarianceTargetReturn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanVarianceMean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanVarianceCovariance As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_MeanVarianceLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The mean-CVaR frontier takes a significance level and a returns series instead of a mean
    ''' vector and covariance matrix, together with the LongOnly flag.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_EfficientFrontierMeanCVaR As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMeanCVaRSignificanceLevel As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMeanCVaRReturnsSeries As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_EfficientFrontierMeanCVaRLongOnly As AddinExpress.MSO.ADXExcelParameterDescriptor

End Class
