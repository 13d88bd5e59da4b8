' Declares the Add-in Express descriptor fields for worksheet functions of the Maxwell, normal
' inverse Gaussian and transformed gamma distributions, as part of the XLL module class. Each
' function descriptor field is followed by its parameter descriptor fields, one per argument,
' named with the function prefix plus the argument name. Maxwell and normal inverse Gaussian each
' get six functions (PDF, CDF, INV, RAND, LOGLIK, FIT), while transformed gamma gets only PDF and
' CDF. The fields are Friend and WithEvents, so other parts of this partial class can reach them
' and handle their events.
#Region "Imported Namespaces"
Imports System.Windows.Forms
Imports System.Drawing
imports AddinExpress.MSO 
imports AddinExpress.XL
#End Region 

Partial Public Class XLLModule1
Inherits AddinExpress.MSO.ADXXLLModule 
    ''' <summary>
    ''' Parameter descriptor for the data argument of the Wald fitting function, placed ahead of the
    ''' Maxwell group rather than among the distributions that follow.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_Walddata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Maxwell functions take a single distribution parameter, alpha. It appears as the last
    ''' argument of the PDF, CDF, INV and LOGLIK functions, and as the first argument of RAND.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Maxwell As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Maxwellx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Maxwellalpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Maxwell As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Maxwellx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Maxwellalpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The inverse function takes a probability in place of x. Otherwise it keeps the same alpha
    ''' parameter as the PDF and CDF.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Maxwell As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Maxwellprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Maxwellalpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The random function has no x or probability argument. It takes alpha and then an argument
    ''' named UniformRandom, so the random input comes in from the caller as a parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Maxwell As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Maxwellalpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_MaxwellUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The log-likelihood function takes a data argument first, followed by alpha.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Maxwell As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Maxwelldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Maxwellalpha As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The fitting function declares only a data parameter, with no distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Maxwell As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_Maxwelldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Every normal inverse Gaussian function here lists location, tailHeaviness, asymmetry and
    ''' scale in that order after its leading argument. Keep this order consistent when adding or
    ''' changing parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_NormalInverseGaussian As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_NormalInverseGaussianx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_NormalInverseGaussianlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_NormalInverseGaussiantailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_NormalInverseGaussianasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_NormalInverseGaussianscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_NormalInverseGaussian As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_NormalInverseGaussianx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_NormalInverseGaussianlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_NormalInverseGaussiantailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_NormalInverseGaussianasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_NormalInverseGaussianscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The inverse function again takes probability as its leading argument, followed by the four
    ''' shared parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_NormalInverseGaussian As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_NormalInverseGaussianprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_NormalInverseGaussianlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_NormalInverseGaussiantailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_NormalInverseGaussianasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_NormalInverseGaussianscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The random function puts UniformRandom after the four shared parameters, not before them as
    ''' with x or probability in the other functions.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_NormalInverseGaussian As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_NormalInverseGaussianlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NormalInverseGaussiantailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NormalInverseGaussianasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NormalInverseGaussianscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NormalInverseGaussianUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The log-likelihood function leads with data, followed by the four shared parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_NormalInverseGaussian As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NormalInverseGaussiandata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NormalInverseGaussianlocation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NormalInverseGaussiantailHeaviness As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NormalInverseGaussianasymmetry As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_NormalInverseGaussianscale As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' As with Maxwell, the fitting function declares only a data parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_NormalInverseGaussian As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sFIT_NormalInverseGaussiandata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Transformed gamma functions take x followed by shape1, shape2 and scale. The PDF and CDF use
    ''' the same parameter order.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_TransformedGamma As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedGammax As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedGammashape1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedGammashape2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_TransformedGammascale As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_TransformedGamma As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedGammax As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedGammashape1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedGammashape2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_TransformedGammascale As AddinExpress.MSO.ADXExcelParameterDescriptor
End Class
