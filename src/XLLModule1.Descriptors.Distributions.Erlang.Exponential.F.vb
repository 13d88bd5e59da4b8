' Declares the Add-in Express descriptor fields for the worksheet functions of the chi-square,
' Erlang, exponential and F distributions: density, cumulative, inverse, random draw,
' log-likelihood and fit. Each function descriptor field is followed by a region holding the
' descriptor fields for that function's arguments. They are matched by a shared name stem such as
' sPDF_Erlang. The fields hold no instances here, so each stays Nothing until a descriptor is
' assigned to it.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "SpSInv_ChiSqugrees"
    ''' <summary>
    ''' Describes the degrees-of-freedom argument under the sINV_ChiSquare name stem, and it is the
    ''' only field in its region.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_ChiSquaredegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Function descriptor for the chi-square random draw. Like the Erlang and exponential
    ''' random-draw descriptors, its arguments include a UniformRandom value alongside the
    ''' distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_ChiSquare As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSRand_ChiSqugreeUniform"
    Friend WithEvents PramDesc_sRAND_ChiSquaredegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Kept apart from the degrees-of-freedom descriptor above, so each argument of the function
    ''' has its own descriptor instance.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_ChiSquareUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Log-likelihood descriptors in this class pair a data argument with the distribution's
    ''' parameters, which here is the degrees of freedom.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_ChiSquare As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSLogLikeChiSqu"
    Friend WithEvents PramDesc_sLOGLIK_ChiSquaredata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_ChiSquaredegrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Fit descriptors declare a data argument only, with no parameter arguments beside it.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_ChiSquare As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSFit_ChiSquare"
    Friend WithEvents PramDesc_sFIT_ChiSquaredata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' The Erlang density, cumulative, inverse, random-draw and log-likelihood descriptors all
    ''' carry the number_of_occurrences and waiting_time pair. Each function has its own instances,
    ''' so a change to one function's argument descriptor does not reach the others.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Erlang As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spspPDFErlang"
    ''' <summary>
    ''' The point at which the density is evaluated. The cumulative function declares an x
    ''' descriptor of its own.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Erlangx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Erlangnumber_of_occurrences As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Erlangwaiting_time As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sCDF_Erlang As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSCDF_Erlang"
    Friend WithEvents PramDesc_sCDF_Erlangx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Erlangnumber_of_occurrences As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Erlangwaiting_time As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' The Erlang, exponential and F inverse descriptors take a probability argument where the
    ''' density and cumulative ones take x.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Erlang As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSINV_Erlang"
    Friend WithEvents PramDesc_sINV_Erlangprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Erlangnumber_of_occurrences As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Erlangwaiting_time As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sRAND_Erlang As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSRAND_Erlang"
    Friend WithEvents PramDesc_sRAND_Erlangnumber_of_occurrences As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Erlangwaiting_time As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_ErlangUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sLOGLIK_Erlang As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSLogLikeErlang"
    Friend WithEvents PramDesc_sLOGLIK_Erlangdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Erlangnumber_of_occurrences As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Erlangwaiting_time As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Because this field is WithEvents, assigning a new descriptor moves any Handles-bound handler
    ''' to the new instance, and assigning Nothing detaches it; the same holds for every field here.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_Erlang As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSFit_Erlang"
    Friend WithEvents PramDesc_sFIT_Erlangdata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Exponential descriptors use a single rate parameter where the Erlang ones use two.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spPDFExp"
    Friend WithEvents PramDesc_sPDF_Exponentialx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Exponentialrate As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sCDF_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spCDFExp"
    Friend WithEvents PramDesc_sCDF_Exponentialx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Exponentialrate As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sINV_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "pSINVEXP"
    Friend WithEvents PramDesc_sINV_Exponentialprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Exponentialrate As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Random-draw descriptor for the exponential, whose region pairs the rate with a uniform
    ''' random value.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spRandExp"
    Friend WithEvents PramDesc_sRAND_Exponentialrate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_ExponentialUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sLOGLIK_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spLogikExp"
    Friend WithEvents PramDesc_sLOGLIK_Exponentialdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Exponentialrate As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sFIT_Exponential As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spFIT_EXP"
    Friend WithEvents PramDesc_sFIT_Exponentialdata As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' The F density, cumulative and inverse descriptors each carry two degrees-of-freedom
    ''' parameters, numerator and denominator.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_F As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spPDF_F"
    Friend WithEvents PramDesc_sPDF_Fx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Fnumerator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Fdenominator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sCDF_F As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSCDF_F"
    Friend WithEvents PramDesc_sCDF_Fx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Fnumerator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Fdenominator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    Friend WithEvents FunDesc_sINV_F As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "spINV_F"
    Friend WithEvents PramDesc_sINV_Fprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Fnumerator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Fdenominator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region
    ''' <summary>
    ''' Random-draw descriptor for F, whose region below declares only the numerator
    ''' degrees-of-freedom argument.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_F As AddinExpress.MSO.ADXExcelFunctionDescriptor
#Region "SpSRAND_F"
    Friend WithEvents PramDesc_sRAND_Fnumerator_degrees_of_freedom As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
