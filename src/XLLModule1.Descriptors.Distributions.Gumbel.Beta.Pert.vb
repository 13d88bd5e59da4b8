Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sINV_Lognormalstandard_dev_log As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sRAND_Lognormal As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sRAND_Lognormalmean_log As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Being declared WithEvents, any method with a Handles clause on this field follows whatever
    ''' descriptor is assigned here: a new instance moves those handlers to it, and Nothing detaches
    ''' them.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_Lognormalstandard_dev_log As ADXExcelParameterDescriptor
    ''' <summary>
    ''' In each RAND group shown, the UniformRandom descriptor comes after the distribution's own
    ''' parameters. New RAND groups follow the same layout.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_LognormalUniformRandom As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sLOGLIK_Lognormal As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sLOGLIK_Lognormaldata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each LOGLIK group pairs a data descriptor with the same parameter set used by that
    ''' distribution's other functions. Each FIT group declares only a data descriptor.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Lognormalmean_log As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Lognormal's LOGLIK group ends with standard_dev_log after mean_log. The RAND group above
    ''' uses the same order, so both list the two lognormal parameters identically.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Lognormalstandard_dev_log As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sFIT_Lognormal As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sFIT_Lognormaldata As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sPDF_Gumbel As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sPDF_Gumbelx As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each Gumbel function has its own location and scale fields rather than sharing one
    ''' descriptor object. Reassigning one of these fields does not change the descriptor held by
    ''' any other group.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Gumbellocation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' In every Gumbel group here, scale is declared right after location. A new Gumbel function
    ''' should keep that order so the groups stay parallel and easy to compare.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Gumbelscale As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sCDF_Gumbel As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sCDF_Gumbelx As ADXExcelParameterDescriptor
    ''' <summary>
    ''' CDF repeats the PDF layout exactly: x, then location, then scale. Only the function
    ''' descriptor it sits under differs.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Gumbellocation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' As in the PDF group, scale is the last CDF parameter.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Gumbelscale As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sINV_Gumbel As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sINV_Gumbelprobability As ADXExcelParameterDescriptor
    ''' <summary>
    ''' INV takes probability where PDF and CDF take x, but keeps location and scale after it. The
    ''' distribution's parameters therefore sit in the same trailing positions in all three groups.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Gumbellocation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Scale closes the INV group, matching PDF and CDF.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Gumbelscale As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sRAND_Gumbel As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sRAND_Gumbellocation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' RAND has no x or probability input, so location is its first parameter descriptor.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_Gumbelscale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Gumbel's UniformRandom descriptor follows scale, keeping the RAND layout described on the
    ''' lognormal field.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_GumbelUniformRandom As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sLOGLIK_Gumbel As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sLOGLIK_Gumbeldata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' LOGLIK declares data first, then location and scale in the same order as PDF, CDF and INV.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Gumbellocation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Scale is the last LOGLIK parameter, as in every other Gumbel group.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Gumbelscale As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sFIT_Gumbel As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sFIT_Gumbeldata As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sPDF_Beta As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sPDF_Betax As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Beta repeats the Gumbel group layout with alpha and beta in place of location and scale.
    ''' Every Beta group lists alpha before beta.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Betaalpha As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The field name joins the distribution name and the parameter name, giving Betabeta. Renaming
    ''' it means updating every reference and Handles clause that uses this exact identifier.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Betabeta As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sCDF_Beta As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sCDF_Betax As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The CDF group mirrors the PDF one: x, alpha, beta.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Betaalpha As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Beta's CDF group ends with the beta shape descriptor, as its PDF group does.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Betabeta As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sINV_Beta As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sINV_Betaprobability As ADXExcelParameterDescriptor
    ''' <summary>
    ''' INV again swaps x for probability and keeps alpha and beta after it.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Betaalpha As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Last INV parameter, keeping the alpha-then-beta order.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_Betabeta As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sRAND_Beta As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sRAND_Betaalpha As ADXExcelParameterDescriptor
    ''' <summary>
    ''' RAND starts directly with alpha because it takes no x or probability input.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_Betabeta As ADXExcelParameterDescriptor
    ''' <summary>
    ''' UniformRandom comes after both shape parameters, the same slot it has in the lognormal and
    ''' Gumbel RAND groups.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_BetaUniformRandom As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sLOGLIK_Beta As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sLOGLIK_Betadata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' LOGLIK places data first, then alpha and beta in their usual order.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Betaalpha As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Beta's LOGLIK group closes with beta, just as its PDF, CDF and INV groups do.
    ''' </summary>
    Friend WithEvents PramDesc_sLOGLIK_Betabeta As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sFIT_Beta As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sFIT_Betadata As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sPDF_Pert As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sPDF_Pertx As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Pert is the only distribution declared here with more than two parameters. After x it takes
    ''' minimum, most_likely, maximum and lambda, where Lognormal, Gumbel and Beta take two each.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Pertminimum As ADXExcelParameterDescriptor
    ''' <summary>
    ''' most_likely is declared between minimum and maximum. Later Pert groups should keep this
    ''' position so their field order matches.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Pertmost_likely As ADXExcelParameterDescriptor
    ''' <summary>
    ''' maximum is the third Pert parameter, after minimum and most_likely.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Pertmaximum As ADXExcelParameterDescriptor
    ''' <summary>
    ''' lambda is the fourth and last parameter in the Pert PDF group.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_Pertlambda As ADXExcelParameterDescriptor
    'worksheet functions ----------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sCDF_Pert As ADXExcelFunctionDescriptor
    'worksheet function parameters -------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sCDF_Pertx As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Pert CDF group opens like its PDF group: x first, then minimum.
    ''' </summary>
    Friend WithEvents PramDesc_sCDF_Pertminimum As ADXExcelParameterDescriptor
End Class
