' Declares the Add-in Express descriptor fields that a partial XLLModule1, an ADXXLLModule, keeps
' for worksheet functions and their arguments. The fields cover a piecewise-linear log-likelihood
' group and the Pareto, generalized Pareto and chi-square families. Each
' ADXExcelFunctionDescriptor is declared just before the ADXExcelParameterDescriptor fields that
' share its name prefix, such as FunDesc_sPDF_Pareto followed by its x, shape and scale fields.
' Every field is Friend WithEvents, so any code in the assembly can reach it, and a Handles clause
' can name it.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Reflection

Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal

Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.EstimationMethods
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Calculus

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region " Add-in Express XLL Module VSdotNET Support Code "

    'DO NOT USE THIS CODE IF YOU ARE WORKING IN THE VSTA ENVIRONMENT.

    Friend WithEvents PramDesc_sLOGLIK_PiecewiseLineardata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' With the data descriptor above, the piecewise-linear log-likelihood has five parameter
    ''' descriptors: data, minimum, maximum and two lists of intermediary values. Because a Handles
    ''' clause names a WithEvents field directly, renaming any of these fields breaks every clause
    ''' that uses the old name.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_PiecewiseLinearminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_PiecewiseLinearmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_PiecewiseLinearIntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_PiecewiseLinearCDF_IntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The two-parameter Pareto density takes three arguments: x, then shape and scale. The CDF
    ''' group below repeats the same three fields, and the inverse group replaces x with a
    ''' probability.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Pareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Paretox As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Paretoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Paretoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Pareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Paretox As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Paretoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Paretoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_Pareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Paretoprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Paretoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Paretoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The random-variate group declares no x field, so it takes the distribution parameters plus
    ''' one uniform random input.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Pareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Paretoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Paretoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The uniform random value is a separate argument, giving this function three parameters in
    ''' all: shape, scale and UniformRandom.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_ParetoUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The log-likelihood takes the data range in place of a single x, followed by the same shape
    ''' and scale parameters as the density.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Pareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Paretodata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Paretoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Paretoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The fit function declares only a data parameter and no shape or scale fields, so its single
    ''' argument is the sample.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Pareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Paretodata As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The generalized Pareto groups mirror the Pareto ones but add a location parameter. For
    ''' example, the density has four fields here (x, shape, scale and location), where the Pareto
    ''' density has three.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_GeneralizedPareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_GeneralizedParetox As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_GeneralizedParetoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_GeneralizedParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Location is declared last in each generalized Pareto group. The CDF, inverse, random and
    ''' log-likelihood groups below keep the same shape, scale, location order.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_GeneralizedParetolocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_GeneralizedPareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_GeneralizedParetox As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_GeneralizedParetoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_GeneralizedParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_GeneralizedParetolocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_GeneralizedPareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_GeneralizedParetoprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_GeneralizedParetoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_GeneralizedParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_GeneralizedParetolocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_GeneralizedPareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_GeneralizedParetoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_GeneralizedParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_GeneralizedParetolocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' With location added, this random function has four parameter descriptors, one more than its
    ''' Pareto counterpart.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_GeneralizedParetoUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sLOGLIK_GeneralizedPareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_GeneralizedParetodata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_GeneralizedParetoshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_GeneralizedParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_GeneralizedParetolocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' As with Pareto, fitting takes one data parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_GeneralizedPareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_GeneralizedParetodata As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The chi-square density has one distribution parameter, degrees of freedom, so this group
    ''' declares two parameter fields: x and degrees_of_freedom.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_ChiSquare As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_ChiSquarex As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_ChiSquaredegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_ChiSquare As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_ChiSquarex As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_ChiSquaredegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The inverse chi-square group declares one parameter field, for the probability.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_ChiSquare As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_ChiSquareprobability As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

End Class
