' Declares the descriptor fields for Excel worksheet functions of three distributions in the
' Add-in Express XLL module class: Pert, a data-driven kernel normal and a piecewise linear one.
' Each function gets one ADXExcelFunctionDescriptor field named FunDesc_ plus the function name.
' Each of its arguments gets one ADXExcelParameterDescriptor field named PramDesc_ plus the
' function name and the argument name. None of the fields has an initializer, so each holds
' Nothing until something assigns it. All are Friend WithEvents, so any Handles-clause handler on
' a field follows whatever object the field currently holds.
Imports AddinExpress.MSO
Imports AddinExpress.XL

Imports System.Math
Imports System.Drawing
Imports System.Data.OleDb
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Tests
Imports Extreme

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Pert Distribution"
    ''' <summary>
    ''' Field names join function, distribution and argument with no separator, as in sCDF plus Pert
    ''' plus most_likely. Renaming a field breaks every Handles clause that refers to it by name.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Pertmost_likely As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Pertmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Pertlambda As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Pert INV and RAND groups declare the same minimum, most likely, maximum and lambda
    ''' descriptors. INV adds a probability descriptor before them, and RAND adds a UniformRandom
    ''' descriptor after them.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Pert As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Pertprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Pertminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Pertmost_likely As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Pertmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Pertlambda As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_Pert As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Pertminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Pertmost_likely As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Pertmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Pertlambda As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_PertUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Pert log-likelihood group pairs a data descriptor with minimum, most likely and maximum
    ''' descriptors. Unlike the CDF, INV and RAND groups, it declares no lambda descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Pert As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Pertdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Pertminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Pertmost_likely As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Pertmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor

    ' fit
    Friend WithEvents FunDesc_sFIT_Pert As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The data descriptor is the only parameter descriptor declared for the Pert fit function, so
    ''' it has no minimum, most likely or maximum descriptors of its own.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Pertdata As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region "Kernel Normal Distribution"
    ''' <summary>
    ''' Every kernel normal function takes a data descriptor in place of fixed distribution
    ''' parameters. PDF and CDF pair it with x, INV pairs it with probability, RAND with
    ''' UniformRandom, and the log-likelihood function declares data alone.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_KernelNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_KernelNormalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_KernelNormaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_KernelNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_KernelNormalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_KernelNormaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_KernelNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_KernelNormalprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_KernelNormaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_KernelNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_KernelNormaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_KernelNormalUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sLOGLIK_KernelNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_KernelNormaldata As AddinExpress.MSO.ADXExcelParameterDescriptor

#End Region

#Region "Piecewise Linear Distribution"
    ''' <summary>
    ''' The piecewise linear PDF, CDF, INV and RAND groups each repeat the same four descriptors:
    ''' minimum, maximum, IntermediaryValues and CDF_IntermediaryValues. Each group adds x,
    ''' probability or UniformRandom to these four, so a change to one shared argument has three
    ''' counterparts to keep in step.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_PiecewiseLinear As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_PiecewiseLinearx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_PiecewiseLinearminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_PiecewiseLinearmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' IntermediaryValues and CDF_IntermediaryValues are always declared together, in that order,
    ''' in each piecewise linear group.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_PiecewiseLinearIntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_PiecewiseLinearCDF_IntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_PiecewiseLinear As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_PiecewiseLinearx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_PiecewiseLinearminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_PiecewiseLinearmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_PiecewiseLinearIntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_PiecewiseLinearCDF_IntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_PiecewiseLinear As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_PiecewiseLinearprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_PiecewiseLinearminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_PiecewiseLinearmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_PiecewiseLinearIntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_PiecewiseLinearCDF_IntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_PiecewiseLinear As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_PiecewiseLinearminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_PiecewiseLinearmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_PiecewiseLinearIntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_PiecewiseLinearCDF_IntermediaryValues As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' UniformRandom comes last in this RAND group, after the four shared descriptors, matching its
    ''' place in the Pert RAND group.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_PiecewiseLinearUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The piecewise linear log-likelihood function descriptor closes the region. Like every field
    ''' here it is Friend WithEvents, so assigning a new descriptor to it re-binds any
    ''' Handles-clause handler attached to it.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_PiecewiseLinear As AddinExpress.MSO.ADXExcelFunctionDescriptor
#End Region

End Class
