' Declares, as fields of the add-in module, the Add-in Express descriptor objects for a family of
' worksheet functions: several uniform random generators, a correlated-uniform function, Faure and
' Halton sequences, and standard and general normal distribution functions. Each function
' descriptor is declared just before the parameter descriptors whose names repeat its suffix, so
' the naming ties every argument to its function. None of these fields is assigned here, so each
' one stays Nothing until it is set elsewhere in the class. They are Friend so any code in the
' same assembly can reach them.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule


#Region "Designer Generated Code"
    ''' <summary>
    ''' WithEvents lets methods bind to this descriptor's events with a Handles clause, and VB moves
    ''' those handlers to each new object assigned to the field.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_Uniform_RanLuxFastestSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each RanLux, GFSR and Mersenne Twister generator below has a Seed and a SequenceNumber
    ''' parameter, so a changed seed or step gives a new draw.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Uniform_RanLuxBalanced As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_RanLuxBalancedSeed As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_RanLuxBalancedSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_Uniform_RanLuxHighQuality As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_RanLuxHighQualitySeed As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_RanLuxHighQualitySequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_Uniform_GFSR As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_GFSRSeed As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_GFSRSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike the seeded generators, this function's parameters are a correlation matrix and a
    ''' vector of uncorrelated uniforms. It takes no seed of its own, so its randomness comes only
    ''' from the vector passed in.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Uniform_Correlated As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_CorrelatedCorrelationMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_CorrelatedUncorrelatedUniformVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_Uniform_MersenneTwister As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_MersenneTwisterSeed As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_MersenneTwisterSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The antithetic generator has a SampleDimension parameter in addition to the Seed and
    ''' SequenceNumber that the other seeded generators share.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Uniform_Antithetic As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_AntitheticSampleDimension As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_AntitheticSeed As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_AntitheticSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The Faure and Halton functions share one parameter pattern: SampleDimension,
    ''' MaximumNumberOfSamples and SequenceNumber, with no seed parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Uniform_FaureSequence As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_FaureSequenceSampleDimension As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_FaureSequenceMaximumNumberOfSamples As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_FaureSequenceSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_Uniform_HaltonSequence As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_HaltonSequenceSampleDimension As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_HaltonSequenceMaximumNumberOfSamples As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_HaltonSequenceSequenceNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The log-likelihood descriptors take a data parameter. For the uniform and standard normal
    ''' cases data is the only parameter, while the general normal case also takes mean and
    ''' standard_dev.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Uniform As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Uniformdata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The standard normal group declares PDF, CDF, INV, RAND and LOGLIK functions, none with a
    ''' mean or deviation parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_StandardNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_StandardNormalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_StandardNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_StandardNormalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_StandardNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_StandardNormalprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This random function takes a UniformRandom argument rather than a seed, so its output
    ''' depends only on the uniform value passed in.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_StandardNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_StandardNormalUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sLOGLIK_StandardNormal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_StandardNormaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The general normal PDF, CDF and INV functions repeat the standard normal ones and add mean
    ''' and standard_dev parameters after their first argument.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Normal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Normalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Normalmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Normalstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Normal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Normalx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Normalmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Normalstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_Normal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Normalprobability As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Normalmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Normalstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This random function declares mean and standard_dev before UniformRandom. It draws no value
    ''' of its own, so its output comes from the uniform value passed in.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Normal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Normalmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_Normalstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_NormalUniformRandom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Last group: data first, then mean and standard_dev, the same order the other general normal
    ''' functions use.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Normal As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Normaldata As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Normalmean As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_Normalstandard_dev As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
