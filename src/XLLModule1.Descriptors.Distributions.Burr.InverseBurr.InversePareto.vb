' Declares the Excel worksheet-function descriptors for the Burr, inverse Burr and inverse Pareto
' distributions as fields of the add-in's XLL module. Each function descriptor is followed by the
' parameter descriptors for its arguments. Burr and inverse Burr each get density, cumulative,
' inverse, random, log-likelihood and fit functions. Inverse Pareto gets density and cumulative
' only. Because every field is WithEvents, reassigning one detaches handlers bound with Handles
' clauses and attaches them to the new object.
Imports System.Math
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Xml.Serialization
Imports System.Data.Linq
Imports System.Windows.Forms.DataVisualization
Imports Extreme.Mathematics
Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' Describes the data argument of the transformed beta fitting function, the one field in this
    ''' file outside the Burr, inverse Burr and inverse Pareto groups.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_TransformedBetadata As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Burr density at x, taking two shapes, a and b, plus a scale; the cumulative and inverse
    ''' groups below repeat the same three parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Burr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Burrx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Burrshape_a As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Burrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Burrscale As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_Burr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Burrx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Burrshape_a As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Burrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Burrscale As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The inverse takes a probability in place of x, so it maps a cumulative level back to a
    ''' value.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Burr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Burrprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Burrshape_a As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Burrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Burrscale As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The random generator has no x; it takes a uniform random argument, so the caller supplies
    ''' the randomness.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Burr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Burrshape_a As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Burrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Burrscale As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_BurrUniformRandom As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The log-likelihood takes a data set instead of a single point, together with the same three
    ''' distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Burr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Burrdata As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Burrshape_a As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Burrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Burrscale As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Fitting takes only a data argument, since the parameters are the result rather than an
    ''' input.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Burr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Burrdata As ADXExcelParameterDescriptor


    ''' <summary>
    ''' Inverse Burr uses shapes b and c instead of Burr's a and b, so fields must not be copied
    ''' across families by shape name.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_InverseBurr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_InverseBurrx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseBurrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseBurrshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseBurrscale As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_InverseBurr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_InverseBurrx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseBurrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseBurrshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseBurrscale As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sINV_InverseBurr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_InverseBurrprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseBurrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseBurrshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseBurrscale As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Mirrors the Burr random group, with a uniform random argument after the shapes and scale.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_InverseBurr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_InverseBurrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseBurrshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseBurrscale As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseBurrUniformRandom As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sLOGLIK_InverseBurr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseBurrdata As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseBurrshape_b As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseBurrshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseBurrscale As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sFIT_InverseBurr As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_InverseBurrdata As ADXExcelParameterDescriptor



    ''' <summary>
    ''' Inverse Pareto has a single shape, c, and a scale, so its descriptors have one parameter
    ''' fewer than the Burr families.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_InversePareto As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_InverseParetox As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseParetoshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_InverseParetoscale As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The cumulative function for inverse Pareto takes the same x, shape and scale arguments as
    ''' its density function.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_InversePareto As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_InverseParetox As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseParetoshape_c As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_InverseParetoscale As ADXExcelParameterDescriptor

End Class
