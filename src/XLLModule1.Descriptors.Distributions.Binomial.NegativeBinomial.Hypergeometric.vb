' Declares, on the Excel add-in module, the function descriptor and parameter descriptor fields
' for worksheet functions over the Poisson, binomial, negative binomial and hypergeometric
' distributions. Each field named FunDesc_ plus a function name is followed by fields named
' PramDesc_ plus that function name and a parameter name, so one function's descriptors sit
' together. The binomial and negative binomial families each declare PDF, CDF, INV, RAND, LOGLIK
' and FIT descriptors with matching parameter fields. Every field is Friend and WithEvents, so
' code in the same assembly can reach it and handlers can attach through Handles clauses, and each
' holds Nothing until it is assigned.
Option Explicit On

Imports Microsoft.Office.Interop
Imports AddinExpress.XL
Imports Db = SAFE.DatabaseDataSet
Imports ExtensionMethods   'Must include befopre extremem.numerics
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports SAFE.SAFEParallel
Imports System.Math
Imports SAFEFormulas

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
#Region "ADX Designer"
    ''' <summary>
    ''' These two Poisson log-likelihood parameters, data and lambda, follow the same naming as the
    ''' binomial and negative binomial LOGLIK parameters further down.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Poissondata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Poissonlambda As AddinExpress.MSO.ADXExcelParameterDescriptor

    ' [ADX FUNCTION DECLARATION SECTION] - DO NOT MODIFY THIS COMMENT 

    Friend WithEvents FunDesc_sFIT_Poisson As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The FIT descriptors declared here take a single data parameter and no distribution
    ''' parameters.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Poissondata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The binomial PDF and CDF descriptors share the parameter set x, number_of_trials and
    ''' probability_of_success, declared in that order for both.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Binomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Binomialx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Binomialnumber_of_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Binomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Binomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Binomialx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Binomialnumber_of_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Binomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The INV descriptors swap x for a probability parameter and keep the distribution parameters
    ''' that follow it.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Binomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Binomialprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Binomialnumber_of_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Binomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The RAND descriptors have no x or probability parameter, only the distribution parameters
    ''' plus a UniformRandom parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Binomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Binomialnumber_of_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Binomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_BinomialUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The LOGLIK descriptors put a data parameter before the same distribution parameters that the
    ''' PDF and CDF descriptors use.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Binomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Binomialdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Binomialnumber_of_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Binomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sFIT_Binomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Binomialdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The negative binomial group mirrors the binomial one field for field, but its count
    ''' parameter is number_of_successful_trials rather than number_of_trials.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_NegativeBinomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_NegativeBinomialx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_NegativeBinomialnumber_of_successful_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_NegativeBinomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_NegativeBinomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_NegativeBinomialx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_NegativeBinomialnumber_of_successful_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_NegativeBinomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_NegativeBinomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_NegativeBinomialprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_NegativeBinomialnumber_of_successful_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_NegativeBinomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This RAND group also ends with a UniformRandom parameter, as the binomial RAND group does.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_NegativeBinomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_NegativeBinomialnumber_of_successful_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NegativeBinomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NegativeBinomialUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' These LOGLIK parameters follow the binomial pattern with number_of_successful_trials in
    ''' place of number_of_trials.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_NegativeBinomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NegativeBinomialdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NegativeBinomialnumber_of_successful_trials As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NegativeBinomialprobability_of_success As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sFIT_NegativeBinomial As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_NegativeBinomialdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The hypergeometric PDF and CDF descriptors each take four parameters: x,
    ''' number_of_target_itens, number_of_samples_drawn and size_of_population, declared in that
    ''' order.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Hypergeometric As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Hypergeometricx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Hypergeometricnumber_of_target_itens As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Hypergeometricnumber_of_samples_drawn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Hypergeometricsize_of_population As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CDF parameters repeat the PDF names exactly, so a change to one hypergeometric parameter
    ''' name should be made for both descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_Hypergeometric As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Hypergeometricx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Hypergeometricnumber_of_target_itens As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Hypergeometricnumber_of_samples_drawn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Hypergeometricsize_of_population As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The hypergeometric INV descriptor opens with a probability parameter, following the INV
    ''' pattern of the other families.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Hypergeometric As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Hypergeometricprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

End Class
