' Declares descriptor fields, as part of the partial add-in module class, for Excel worksheet
' functions and their arguments covering the inverse gamma, inverse Gaussian and Wald
' distributions, plus three hyperbolic descriptors. Each distribution follows one pattern: a
' function descriptor for PDF, CDF, INV, RAND, LOGLIK or FIT, then parameter descriptors for that
' function's arguments in argument order. The fields are Nothing until assigned. Because they are
' declared WithEvents, assigning one rebinds any Handles-clause event handlers to the new object.
Option Explicit On
Option Strict On
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Security.Principal
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Mathematics

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' This is the scale argument of the hyperbolic LOGLIK function. It and the next two fields
    ''' complete the hyperbolic group rather than starting the inverse gamma one.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Hyperbolicscale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The hyperbolic FIT function takes one argument, the data descriptor on the next line, and no
    ''' distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Hyperbolic As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Hyperbolicdata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' In the inverse gamma group, PDF and CDF take x, shape and scale in that order. INV puts
    ''' probability in place of x, and LOGLIK puts data first. The field names tie each parameter to
    ''' its function, so renaming a field also means changing any Handles clause that names it.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_InverseGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_InverseGammax As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseGammashape As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseGammascale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_InverseGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_InverseGammax As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseGammashape As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseGammascale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_InverseGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_InverseGammaprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseGammashape As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseGammascale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_InverseGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_InverseGammashape As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseGammascale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the third argument of the inverse gamma RAND function, after shape and scale. The
    ''' same trailing UniformRandom argument appears in the inverse Gaussian and Wald RAND groups.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_InverseGammaUniformRandom As ADXExcelParameterDescriptor
    ''' <summary>
    ''' LOGLIK takes the data range first, then shape and scale, so one function descriptor owns
    ''' three parameter descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_InverseGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseGammadata As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseGammashape As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseGammascale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sFIT_InverseGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_InverseGammadata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The inverse Gaussian group uses location and scale in place of shape and scale, with the
    ''' same per-function argument order as the inverse gamma group.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_InverseGaussian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_InverseGaussianx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseGaussianlocation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseGaussianscale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_InverseGaussian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_InverseGaussianx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseGaussianlocation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseGaussianscale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_InverseGaussian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_InverseGaussianprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseGaussianlocation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseGaussianscale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_InverseGaussian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_InverseGaussianlocation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseGaussianscale As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseGaussianUniformRandom As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sLOGLIK_InverseGaussian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseGaussiandata As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseGaussianlocation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseGaussianscale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sFIT_InverseGaussian As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_InverseGaussiandata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Wald group declares a scale argument and no location. Each Wald function therefore has
    ''' one fewer parameter descriptor than its inverse Gaussian counterpart; for example, PDF takes
    ''' x and scale, two descriptors instead of three.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Wald As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Waldx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Waldscale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Wald As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Waldx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Waldscale As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_Wald As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Waldprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Waldscale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Wald RAND has two arguments, scale and UniformRandom, against three for the inverse Gaussian
    ''' RAND.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Wald As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Waldscale As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_WaldUniformRandom As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sLOGLIK_Wald As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Walddata As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Waldscale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Wald FIT function descriptor ends the declarations, and no parameter descriptor is
    ''' declared after it.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Wald As ADXExcelFunctionDescriptor
End Class
