' Declares the Add-in Express descriptor objects that this XLL module uses to describe worksheet
' functions and their arguments for three distribution families: InversePareto, LogLogistic and
' Paralogistic. Each function descriptor field is followed by parameter descriptor fields that
' repeat its prefix and family name, so each group of fields describes one function and its
' inputs. Because the class is Partial, these fields join the other parts of XLLModule1. As
' WithEvents fields they start as Nothing, and any Handles clause in the class follows whatever
' object is later assigned to them.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' The InversePareto groups have no location argument. The inverse takes a probability plus
    ''' shape_c and scale, and the same shape_c and scale pair recurs in the RAND and LOGLIK groups
    ''' below.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_InversePareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_InverseParetoprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseParetoshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_InverseParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Besides the distribution parameters, the RAND group carries an extra UniformRandom parameter
    ''' descriptor, which no INV or LOGLIK group has.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_InversePareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_InverseParetoshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_InverseParetoUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Each LOGLIK group pairs a data parameter descriptor with the family's distribution
    ''' parameters. Here that gives three descriptors: data, shape_c and scale.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_InversePareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseParetodata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseParetoshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_InverseParetoscale As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The FIT group declares only a data parameter descriptor, with no shape or scale descriptors
    ''' beside it.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_InversePareto As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_InverseParetodata As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The LogLogistic groups add a location parameter to shape and scale. As a result, its INV,
    ''' RAND and LOGLIK groups each hold one more parameter descriptor than the InversePareto groups
    ''' of the same kind, for example four for INV instead of three.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_LogLogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_LogLogisticx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_LogLogisticshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_LogLogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_LogLogisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_LogLogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_LogLogisticx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_LogLogisticshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_LogLogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_LogLogisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' As in the InversePareto INV group, probability is the first parameter descriptor declared,
    ''' ahead of the distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_LogLogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_LogLogisticprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_LogLogisticshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_LogLogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_LogLogisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' In all three families the RAND group declares UniformRandom last, after the distribution
    ''' parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_LogLogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_LogLogisticshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_LogLogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_LogLogisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_LogLogisticUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sLOGLIK_LogLogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_LogLogisticdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_LogLogisticshape As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_LogLogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_LogLogisticlocation As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Like its InversePareto counterpart, the LogLogistic FIT group takes only a data parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_LogLogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_LogLogisticdata As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The Paralogistic groups name two shape parameters, shape_b and shape_c, before scale, and
    ''' have no location parameter. Each of its PDF, CDF and INV groups therefore holds four
    ''' parameter descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Paralogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Paralogisticx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Paralogisticshape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Paralogisticshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Paralogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sCDF_Paralogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Paralogisticx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Paralogisticshape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Paralogisticshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Paralogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sINV_Paralogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Paralogisticprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Paralogisticshape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Paralogisticshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Paralogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' With UniformRandom added to shape_b, shape_c and scale, this RAND group declares four
    ''' parameter descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Paralogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Paralogisticshape_b As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Paralogisticshape_c As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Paralogisticscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_ParalogisticUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Unlike the other LOGLIK groups, no parameter descriptor fields follow this function
    ''' descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Paralogistic As AddinExpress.MSO.ADXExcelFunctionDescriptor

End Class
