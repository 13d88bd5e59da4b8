' Declares the descriptor fields that Add-in Express uses to present this XLL module's statistical
' worksheet functions to Excel. The fields are grouped by distribution: a standardized Student t
' tail, then Cauchy, triangular and lognormal. Each function descriptor is followed by parameter
' descriptors named for that function's arguments. Because XLLModule1 is partial, every other part
' of the class can use these fields. Declaring them WithEvents lets methods in any part attach
' handlers to them through Handles clauses.
Option Explicit On

Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Extreme
Imports Extreme.Numerics
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Statistics.Univariate
Imports Extreme.Statistics.EstimationMethods
Imports Extreme.Statistics.Tests
Imports Extreme.DataAnalysis
Imports System.Windows.Forms.DataVisualization.Charting
Imports SAFE.SAFEGeneral

Partial Public Class XLLModule1
    Inherits ADXXLLModule


#Region "Add-in Express Automatic Code"

    ''' <summary>
    ''' The degrees-of-freedom argument belongs to the standardized Student t log-likelihood
    ''' function, whose function descriptor is declared elsewhere in the class. Renaming this field
    ''' breaks any Handles clause or designer code that refers to it by name.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_TStudentStandardizeddegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The fitting function for the standardized Student t takes only a data argument, and that
    ''' argument is the single parameter descriptor that follows.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_TStudentStandardized As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_TStudentStandardizeddata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Cauchy density function is described by three parameter fields: the evaluation point x,
    ''' location and scale. The descriptor field names carry the distribution and role so that they
    ''' stay unique across the whole partial class.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Cauchy As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Cauchyx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Cauchylocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Cauchyscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Cauchy cumulative distribution function uses the same three-argument layout as the
    ''' density: x, location and scale.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_Cauchy As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Cauchyx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Cauchylocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Cauchyscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' For the Cauchy inverse function, the first argument is a probability instead of an x value,
    ''' and it is followed by location and scale.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Cauchy As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Cauchyprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Cauchylocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Cauchyscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Cauchy random-value function takes location and scale plus a descriptor named
    ''' UniformRandom. It has no x or probability argument.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Cauchy As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Cauchylocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Cauchyscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_CauchyUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Cauchy log-likelihood function takes a data argument plus location and scale, the same
    ''' parameters used by the density.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Cauchy As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Cauchydata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Cauchylocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Cauchyscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Fitting a Cauchy distribution exposes only the data argument. No location or scale
    ''' descriptors are declared for it.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Cauchy As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Cauchydata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Every triangular function uses three shape arguments in the order minimum, mode, maximum,
    ''' and this block begins with the density, which also takes x.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Triangular As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Triangularx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Triangularminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Triangularmode As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Triangularmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The triangular cumulative distribution function repeats the density's x, minimum, mode and
    ''' maximum arguments.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_Triangular As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Triangularx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Triangularminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Triangularmode As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Triangularmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' In the triangular inverse, a probability argument takes the place of x, ahead of the same
    ''' minimum, mode and maximum descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Triangular As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Triangularprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Triangularminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Triangularmode As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Triangularmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Like the Cauchy generator, the triangular random-value function ends with a UniformRandom
    ''' descriptor, placed after the three shape arguments.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Triangular As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Triangularminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Triangularmode As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Triangularmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TriangularUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The triangular log-likelihood function takes a data argument followed by minimum, mode and
    ''' maximum.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Triangular As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Triangulardata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Triangularminimum As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Triangularmode As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Triangularmaximum As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The triangular fitting function, like the other fitting functions here, exposes only a data
    ''' argument.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Triangular As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Triangulardata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The lognormal functions are parameterised on the log scale, through the mean_log and
    ''' standard_dev_log descriptors, and this density function evaluates at x.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Lognormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Lognormalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Lognormalmean_log As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Lognormalstandard_dev_log As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Lognormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Lognormalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Lognormalmean_log As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Lognormalstandard_dev_log As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The lognormal inverse takes a probability first and then the log-scale parameters, following
    ''' the pattern of the other inverse functions.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Lognormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Lognormalprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Lognormalmean_log As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region


End Class
