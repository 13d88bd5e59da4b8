' Declares, as fields of the XLL module, the Add-in Express descriptor objects for Excel worksheet
' functions over the Logistic, Rayleigh and TransformedBeta distributions. Function descriptor
' fields are followed by the parameter descriptor fields whose names extend the same function
' name, one per argument, so a function and its arguments sit together. Rayleigh and
' TransformedBeta each get sPDF, sCDF, sINV, sRAND, sLOGLIK and sFIT functions. Because the class
' is partial, these fields are shared with all of XLLModule1, and WithEvents lets any part handle
' their events through Handles clauses.
Option Explicit On
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Resources

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    ''' <summary>
    ''' Friend exposes the field to the whole assembly. Declaring it creates no descriptor: it holds
    ''' Nothing until an instance is assigned, so reading its members earlier throws a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Logisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The sINV_Logistic descriptor is paired with three parameter fields: probability, location
    ''' and scale.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Logistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Logisticprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Logisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Logisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The sRAND_Logistic function lists a UniformRandom parameter next to location and scale. The
    ''' Rayleigh and TransformedBeta sRAND groups below repeat this pattern.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Logistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Logisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Logisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_LogisticUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The sLOGLIK_Logistic function takes a data parameter followed by the same location and scale
    ''' as the other Logistic functions.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Logistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Logisticdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Logisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Logisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The sFIT_Logistic group has a single parameter field, data, with no distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Logistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Logisticdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Rayleigh groups use only a scale parameter and have no location. sPDF and sCDF therefore
    ''' take two arguments, x and scale.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Rayleigh As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Rayleighx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Rayleighscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Rayleigh As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Rayleighx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Rayleighscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_Rayleigh As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Rayleighprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Rayleighscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' For sRAND_Rayleigh, UniformRandom follows scale, giving two parameter fields.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Rayleigh As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Rayleighscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_RayleighUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sLOGLIK_Rayleigh As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Rayleighdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Rayleighscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' As with Logistic, the sFIT_Rayleigh group declares only the data parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Rayleigh As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Rayleighdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The TransformedBeta groups carry three shape parameters, shape_a, shape_b and shape_c, plus
    ''' scale. With x, sPDF therefore has five parameter fields.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_TransformedBeta As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedBetax As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedBetashape_a As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedBetashape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedBetashape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedBetascale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_TransformedBeta As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedBetax As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedBetashape_a As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedBetashape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedBetashape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedBetascale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sINV_TransformedBeta swaps x for probability and keeps the same four distribution parameters
    ''' in the same order.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_TransformedBeta As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_TransformedBetaprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedBetashape_a As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedBetashape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedBetashape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedBetascale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sRAND_TransformedBeta has five parameter fields: the four distribution parameters followed
    ''' by UniformRandom.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_TransformedBeta As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedBetashape_a As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedBetashape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedBetashape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedBetascale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedBetaUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sLOGLIK_TransformedBeta puts data first, then shape_a, shape_b, shape_c and scale, matching
    ''' the order used by the other TransformedBeta groups.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_TransformedBeta As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedBetadata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedBetashape_a As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedBetashape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedBetashape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedBetascale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This sFIT_TransformedBeta function descriptor is the last field in the block. Renaming it,
    ''' or any field above, means updating every assignment and Handles clause that names it.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_TransformedBeta As AddinExpress.MSO.ADXExcelFunctionDescriptor
End Class
