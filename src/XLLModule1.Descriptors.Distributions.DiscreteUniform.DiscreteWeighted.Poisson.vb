Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express Automatic Code "

    ''' <summary>
    ''' WithEvents lets methods bind to these descriptors' events with Handles clauses. Assigning a
    ''' new object to a field moves those handlers to it, and assigning Nothing detaches them. Each
    ''' function descriptor is followed by its parameter descriptors, named as the function plus the
    ''' parameter. For example, PramDesc_sINV_TransformedGammascale belongs to
    ''' FunDesc_sINV_TransformedGamma.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_TransformedGamma As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The sINV variant begins its parameter fields with probability, where the discrete sPDF and
    ''' sCDF variants below begin with x. The shape1, shape2 and scale fields that follow match
    ''' those of the sRAND and sLOGLIK variants.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_TransformedGammaprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedGammashape1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedGammashape2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_TransformedGammascale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each sRAND descriptor declares a UniformRandom parameter after the distribution parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_TransformedGamma As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each function has its own shape1, shape2 and scale fields, separate from the sINV ones, so a
    ''' rename or type change must be made once for every function that declares them.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_TransformedGammashape1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedGammashape2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedGammascale As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_TransformedGammaUniformRandom As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The sLOGLIK variant pairs a data field with the same shape1, shape2 and scale fields, giving
    ''' it four parameter fields against the single one of sFIT.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_TransformedGamma As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedGammadata As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedGammashape1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedGammashape2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sLOGLIK_TransformedGammascale As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The fit function declares only a data parameter and no shape or scale parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sFIT_TransformedGamma As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Being Friend, these fields can be used by any code in the assembly. Each holds Nothing until
    ''' an instance is assigned to it, so reading one of its members before that assignment raises a
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents PramDesc_sFIT_TransformedGammadata As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each of the four DiscreteUniform function descriptors carries min and max. sPDF and sCDF add
    ''' x, sINV adds probability, and sRAND adds UniformRandom.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_DiscreteUniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_DiscreteUniformx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_DiscreteUniformmin As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_DiscreteUniformmax As ADXExcelParameterDescriptor
    ''' <summary>
    ''' sCDF takes the same x, min and max fields as sPDF, so when one of these two parameter lists
    ''' changes, the other needs the same change.
    ''' </summary>
    Friend WithEvents FunDesc_sCDF_DiscreteUniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_DiscreteUniformx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_DiscreteUniformmin As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_DiscreteUniformmax As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_DiscreteUniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_DiscreteUniformprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_DiscreteUniformmin As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_DiscreteUniformmax As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_DiscreteUniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_DiscreteUniformmin As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_DiscreteUniformmax As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_DiscreteUniformUniformRandom As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The weighted functions take outcomes and weights as two separate parameters in every
    ''' variant.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_DiscreteWeighted As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' x comes first, then outcomes and weights, the same order used by the sCDF descriptor that
    ''' follows.
    ''' </summary>
    Friend WithEvents PramDesc_sPDF_DiscreteWeightedx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_DiscreteWeightedoutcomes As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_DiscreteWeightedweights As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_DiscreteWeighted As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_DiscreteWeightedx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_DiscreteWeightedoutcomes As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_DiscreteWeightedweights As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sINV_DiscreteWeighted As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' sINV keeps outcomes and weights unchanged and replaces only x with probability.
    ''' </summary>
    Friend WithEvents PramDesc_sINV_DiscreteWeightedprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_DiscreteWeightedoutcomes As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_DiscreteWeightedweights As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sRAND_DiscreteWeighted As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Unlike the other weighted variants, sRAND has neither an x nor a probability field, only
    ''' outcomes, weights and UniformRandom.
    ''' </summary>
    Friend WithEvents PramDesc_sRAND_DiscreteWeightedoutcomes As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_DiscreteWeightedweights As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_DiscreteWeightedUniformRandom As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Poisson has lambda as its single distribution parameter, so each of its sPDF, sCDF, sINV and
    ''' sRAND functions has one parameter field fewer than the matching DiscreteUniform function,
    ''' which has both min and max.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Poisson As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Poissonx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPDF_Poissonlambda As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sCDF_Poisson As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Poissonx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sCDF_Poissonlambda As ADXExcelParameterDescriptor
    ''' <summary>
    ''' probability takes the place of x here, so sINV has the same two-field shape as the Poisson
    ''' sPDF and sCDF descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Poisson As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Poissonprobability As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sINV_Poissonlambda As ADXExcelParameterDescriptor
    ''' <summary>
    ''' lambda is declared before UniformRandom, the same order as the sRAND fields of the other
    ''' distributions.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Poisson As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Poissonlambda As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRAND_PoissonUniformRandom As ADXExcelParameterDescriptor
    ''' <summary>
    ''' A Handles clause names its WithEvents field directly, so renaming a field such as this one
    ''' also means renaming it in every Handles clause that refers to it.
    ''' </summary>
    Friend WithEvents FunDesc_sLOGLIK_Poisson As ADXExcelFunctionDescriptor
#End Region

End Class
