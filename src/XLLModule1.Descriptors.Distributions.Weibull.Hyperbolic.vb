' Holds the Excel worksheet-function and parameter descriptor fields for the Paralogistic, Weibull
' and Hyperbolic distribution functions of this add-in module. Each function gets one
' ADXExcelFunctionDescriptor field, followed by one ADXExcelParameterDescriptor field per
' argument, grouped in regions by family and by kind (PDF, CDF, inverse CDF, random, log
' likelihood, fit). WithEvents lets other parts of the partial class handle descriptor events
' through Handles clauses. Every field is Nothing until it is assigned.
Imports AddinExpress.MSO
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
#Region " Statistical Functions "

#Region " New Exposures - Distributions "

#Region " sDIST_Paralogistic "

    ''' <summary>
    ''' The fit function for this family is declared with a single data parameter, so it takes only
    ''' the sample and no distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Paralogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Paralogisticdata As AddinExpress.MSO.ADXExcelParameterDescriptor

#Region " Paralogistic Log Likelihood "

    '=sLOGLIK_Paralogistic(data, shape_b, shape_c, scale)
    Friend WithEvents PramDesc_sLOGLIK_Paralogisticdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The two shape fields and the scale field follow the order in the signature comment above,
    ''' after data; names are shared only by prefix, so renaming one breaks any Handles clause bound
    ''' to it.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Paralogisticshape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Paralogisticshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Paralogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#End Region

#Region " sDIST_Weibull "

    ''' <summary>
    ''' Each Weibull function carries shape, scale and location, in that order, after its first
    ''' argument.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Weibull As AddinExpress.MSO.ADXExcelFunctionDescriptor

    '=sLOGLIK_Weibull(data, shape, scale, location)
    Friend WithEvents PramDesc_sLOGLIK_Weibulldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Shape, scale and location follow the data field here, matching the worksheet signature shown
    ''' in the comment above.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Weibullshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Weibullscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Weibulllocation As AddinExpress.MSO.ADXExcelParameterDescriptor

#Region " Weibull PDF "

    ''' <summary>
    ''' The density function takes the point x first, then the same three parameters as the other
    ''' Weibull functions.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Weibull As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Weibullx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Weibullshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Weibullscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Weibulllocation As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Weibull CDF "

    ''' <summary>
    ''' The cumulative function has the same argument list as the density function: x, shape, scale,
    ''' location.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_Weibull As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Weibullx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Weibullshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Weibullscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Weibulllocation As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Weibull Inverse CDF "

    ''' <summary>
    ''' The inverse cumulative function replaces x with a probability argument and keeps the other
    ''' three arguments.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Weibull As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Weibullprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Weibullshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Weibullscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Weibulllocation As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Weibull Random Number Generator "

    ''' <summary>
    ''' The random generator has no x or probability argument; it takes the three distribution
    ''' parameters first.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Weibull As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Weibullshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Weibullscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Weibulllocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' UniformRandom is the last argument, after location, and is the only one beyond the
    ''' distribution parameters.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_WeibullUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

    ''' <summary>
    ''' Like the Paralogistic fit, the Weibull fit takes only the data argument.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Weibull As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Weibulldata As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " sDIST_Hyperbolic "

#Region " Hyperbolic PDF "

    ''' <summary>
    ''' The Hyperbolic functions order their parameters as location, tailHeaviness, asymmetry,
    ''' scale, unlike the Weibull order of shape, scale, location.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Hyperbolic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Hyperbolicx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Hyperboliclocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The two Hyperbolic shape arguments sit between location and scale in every Hyperbolic
    ''' descriptor group.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_HyperbolictailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Hyperbolicasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Hyperbolicscale As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Hyperbolic CDF "

    ''' <summary>
    ''' The cumulative function mirrors the density function's arguments, with x first.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_Hyperbolic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Hyperbolicx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Hyperboliclocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_HyperbolictailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Hyperbolicasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Hyperbolicscale As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Hyperbolic Inverse CDF "

    ''' <summary>
    ''' The inverse cumulative function starts with probability in place of x.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Hyperbolic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Hyperbolicprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Hyperboliclocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_HyperbolictailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Hyperbolicasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Hyperbolicscale As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Hyperbolic Random Number Generator "

    ''' <summary>
    ''' As with Weibull, the generator drops x and adds UniformRandom after the distribution
    ''' parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Hyperbolic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Hyperboliclocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_HyperbolictailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Hyperbolicasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Hyperbolicscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' UniformRandom comes after scale, making it the fifth argument of the generator.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_HyperbolicUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region " Hyperbolic Log Likelihood "

    ''' <summary>
    ''' This log likelihood descriptor group begins with a data argument, as the Weibull one does.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Hyperbolic As AddinExpress.MSO.ADXExcelFunctionDescriptor

    ''' <summary>
    ''' Four parameter fields are declared here: data, then location, tailHeaviness and asymmetry.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Hyperbolicdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Hyperboliclocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_HyperbolictailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Hyperbolicasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#End Region

#End Region

#End Region

End Class
