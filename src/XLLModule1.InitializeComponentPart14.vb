Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart14()
        '
        'FunDesc_sCDF_NormalInverseGaussian
        '
        Me.FunDesc_sCDF_NormalInverseGaussian.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_NormalInverseGaussian.FunctionName = "sCDF_NormalInverseGaussian"
        Me.FunDesc_sCDF_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sCDF_NormalInverseGaussianx)
        Me.FunDesc_sCDF_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sCDF_NormalInverseGaussianlocation)
        Me.FunDesc_sCDF_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sCDF_NormalInverseGaussiantailHeaviness)
        Me.FunDesc_sCDF_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sCDF_NormalInverseGaussianasymmetry)
        Me.FunDesc_sCDF_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sCDF_NormalInverseGaussianscale)
        '
        'FunDesc_sINV_NormalInverseGaussian
        '
        Me.FunDesc_sINV_NormalInverseGaussian.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_NormalInverseGaussian.FunctionName = "sINV_NormalInverseGaussian"
        Me.FunDesc_sINV_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sINV_NormalInverseGaussianprobability)
        Me.FunDesc_sINV_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sINV_NormalInverseGaussianlocation)
        Me.FunDesc_sINV_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sINV_NormalInverseGaussiantailHeaviness)
        Me.FunDesc_sINV_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sINV_NormalInverseGaussianasymmetry)
        Me.FunDesc_sINV_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sINV_NormalInverseGaussianscale)
        '
        'FunDesc_sRAND_NormalInverseGaussian
        '
        Me.FunDesc_sRAND_NormalInverseGaussian.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_NormalInverseGaussian.FunctionName = "sRAND_NormalInverseGaussian"
        Me.FunDesc_sRAND_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sRAND_NormalInverseGaussianlocation)
        Me.FunDesc_sRAND_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sRAND_NormalInverseGaussiantailHeaviness)
        Me.FunDesc_sRAND_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sRAND_NormalInverseGaussianasymmetry)
        Me.FunDesc_sRAND_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sRAND_NormalInverseGaussianscale)
        Me.FunDesc_sRAND_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sRAND_NormalInverseGaussianUniformRandom)
        '
        'FunDesc_sLOGLIK_NormalInverseGaussian
        '
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.FunctionName = "sLOGLIK_NormalInverseGaussian"
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NormalInverseGaussiandata)
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NormalInverseGaussianlocation)
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NormalInverseGaussiantailHeaviness)
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NormalInverseGaussianasymmetry)
        Me.FunDesc_sLOGLIK_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NormalInverseGaussianscale)
        '
        'FunDesc_sFIT_NormalInverseGaussian
        '
        Me.FunDesc_sFIT_NormalInverseGaussian.Description = "Returns the parameters of the distribution in the order they appear in related fu" & _
            "nctions."
        Me.FunDesc_sFIT_NormalInverseGaussian.FunctionName = "sFIT_NormalInverseGaussian"
        Me.FunDesc_sFIT_NormalInverseGaussian.ParameterDescriptors.Add(Me.PramDesc_sFIT_NormalInverseGaussiandata)
        '
        'FunDesc_sPDF_TransformedGamma
        '
        Me.FunDesc_sPDF_TransformedGamma.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_TransformedGamma.FunctionName = "sPDF_TransformedGamma"
        Me.FunDesc_sPDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sPDF_TransformedGammax)
        Me.FunDesc_sPDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sPDF_TransformedGammashape1)
        Me.FunDesc_sPDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sPDF_TransformedGammashape2)
        Me.FunDesc_sPDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sPDF_TransformedGammascale)
        '
        'FunDesc_sCDF_TransformedGamma
        '
        Me.FunDesc_sCDF_TransformedGamma.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_TransformedGamma.FunctionName = "sCDF_TransformedGamma"
        Me.FunDesc_sCDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sCDF_TransformedGammax)
        Me.FunDesc_sCDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sCDF_TransformedGammashape1)
        Me.FunDesc_sCDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sCDF_TransformedGammashape2)
        Me.FunDesc_sCDF_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sCDF_TransformedGammascale)
        '
        'FunDesc_sINV_TransformedGamma
        '
        Me.FunDesc_sINV_TransformedGamma.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_TransformedGamma.FunctionName = "sINV_TransformedGamma"
        Me.FunDesc_sINV_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sINV_TransformedGammaprobability)
        Me.FunDesc_sINV_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sINV_TransformedGammashape1)
        Me.FunDesc_sINV_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sINV_TransformedGammashape2)
        Me.FunDesc_sINV_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sINV_TransformedGammascale)
        '
        'FunDesc_sRAND_TransformedGamma
        '
        Me.FunDesc_sRAND_TransformedGamma.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_TransformedGamma.FunctionName = "sRAND_TransformedGamma"
        Me.FunDesc_sRAND_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sRAND_TransformedGammashape1)
        Me.FunDesc_sRAND_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sRAND_TransformedGammashape2)
        Me.FunDesc_sRAND_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sRAND_TransformedGammascale)
        Me.FunDesc_sRAND_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sRAND_TransformedGammaUniformRandom)
        '
        'FunDesc_sLOGLIK_TransformedGamma
        '
        Me.FunDesc_sLOGLIK_TransformedGamma.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_TransformedGamma.FunctionName = "sLOGLIK_TransformedGamma"
        Me.FunDesc_sLOGLIK_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_TransformedGammadata)
        Me.FunDesc_sLOGLIK_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_TransformedGammashape1)
        Me.FunDesc_sLOGLIK_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_TransformedGammashape2)
        Me.FunDesc_sLOGLIK_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_TransformedGammascale)
        '
        'FunDesc_sFIT_TransformedGamma
        '
        Me.FunDesc_sFIT_TransformedGamma.Description = "Returns the parameters of the distribution in the order they appear in related fu" & _
            "nctions."
        Me.FunDesc_sFIT_TransformedGamma.FunctionName = "sFIT_TransformedGamma"
        Me.FunDesc_sFIT_TransformedGamma.ParameterDescriptors.Add(Me.PramDesc_sFIT_TransformedGammadata)
        '
        'FunDesc_sPDF_DiscreteUniform
        '
        Me.FunDesc_sPDF_DiscreteUniform.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_DiscreteUniform.FunctionName = "sPDF_DiscreteUniform"
        Me.FunDesc_sPDF_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sPDF_DiscreteUniformx)
        Me.FunDesc_sPDF_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sPDF_DiscreteUniformmin)
        Me.FunDesc_sPDF_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sPDF_DiscreteUniformmax)
        '
        'FunDesc_sCDF_DiscreteUniform
        '
        Me.FunDesc_sCDF_DiscreteUniform.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_DiscreteUniform.FunctionName = "sCDF_DiscreteUniform"
        Me.FunDesc_sCDF_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sCDF_DiscreteUniformx)
        Me.FunDesc_sCDF_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sCDF_DiscreteUniformmin)
        Me.FunDesc_sCDF_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sCDF_DiscreteUniformmax)
        '
        'FunDesc_sINV_DiscreteUniform
        '
        Me.FunDesc_sINV_DiscreteUniform.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_DiscreteUniform.FunctionName = "sINV_DiscreteUniform"
        Me.FunDesc_sINV_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sINV_DiscreteUniformprobability)
        Me.FunDesc_sINV_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sINV_DiscreteUniformmin)
        Me.FunDesc_sINV_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sINV_DiscreteUniformmax)
        '
        'FunDesc_sRAND_DiscreteUniform
        '
        Me.FunDesc_sRAND_DiscreteUniform.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_DiscreteUniform.FunctionName = "sRAND_DiscreteUniform"
        Me.FunDesc_sRAND_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sRAND_DiscreteUniformmin)
        Me.FunDesc_sRAND_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sRAND_DiscreteUniformmax)
        Me.FunDesc_sRAND_DiscreteUniform.ParameterDescriptors.Add(Me.PramDesc_sRAND_DiscreteUniformUniformRandom)
        '
        'FunDesc_sPDF_DiscreteWeighted
        '
        Me.FunDesc_sPDF_DiscreteWeighted.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_DiscreteWeighted.FunctionName = "sPDF_DiscreteWeighted"
        Me.FunDesc_sPDF_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sPDF_DiscreteWeightedx)
        Me.FunDesc_sPDF_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sPDF_DiscreteWeightedoutcomes)
        Me.FunDesc_sPDF_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sPDF_DiscreteWeightedweights)
        '
        'FunDesc_sCDF_DiscreteWeighted
        '
        Me.FunDesc_sCDF_DiscreteWeighted.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_DiscreteWeighted.FunctionName = "sCDF_DiscreteWeighted"
        Me.FunDesc_sCDF_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sCDF_DiscreteWeightedx)
        Me.FunDesc_sCDF_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sCDF_DiscreteWeightedoutcomes)
        Me.FunDesc_sCDF_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sCDF_DiscreteWeightedweights)
        '
        'FunDesc_sINV_DiscreteWeighted
        '
        Me.FunDesc_sINV_DiscreteWeighted.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_DiscreteWeighted.FunctionName = "sINV_DiscreteWeighted"
        Me.FunDesc_sINV_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sINV_DiscreteWeightedprobability)
        Me.FunDesc_sINV_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sINV_DiscreteWeightedoutcomes)
        Me.FunDesc_sINV_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sINV_DiscreteWeightedweights)
        '
        'FunDesc_sRAND_DiscreteWeighted
        '
        Me.FunDesc_sRAND_DiscreteWeighted.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_DiscreteWeighted.FunctionName = "sRAND_DiscreteWeighted"
        Me.FunDesc_sRAND_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sRAND_DiscreteWeightedoutcomes)
        Me.FunDesc_sRAND_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sRAND_DiscreteWeightedweights)
        Me.FunDesc_sRAND_DiscreteWeighted.ParameterDescriptors.Add(Me.PramDesc_sRAND_DiscreteWeightedUniformRandom)
        '
        'FunDesc_sPDF_Poisson
        '
        Me.FunDesc_sPDF_Poisson.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_Poisson.FunctionName = "sPDF_Poisson"
        Me.FunDesc_sPDF_Poisson.ParameterDescriptors.Add(Me.PramDesc_sPDF_Poissonx)
        Me.FunDesc_sPDF_Poisson.ParameterDescriptors.Add(Me.PramDesc_sPDF_Poissonlambda)
        '
        'FunDesc_sCDF_Poisson
        '
        Me.FunDesc_sCDF_Poisson.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_Poisson.FunctionName = "sCDF_Poisson"
        Me.FunDesc_sCDF_Poisson.ParameterDescriptors.Add(Me.PramDesc_sCDF_Poissonx)
        Me.FunDesc_sCDF_Poisson.ParameterDescriptors.Add(Me.PramDesc_sCDF_Poissonlambda)
        '
        'FunDesc_sINV_Poisson
        '
        Me.FunDesc_sINV_Poisson.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_Poisson.FunctionName = "sINV_Poisson"
        Me.FunDesc_sINV_Poisson.ParameterDescriptors.Add(Me.PramDesc_sINV_Poissonprobability)
        Me.FunDesc_sINV_Poisson.ParameterDescriptors.Add(Me.PramDesc_sINV_Poissonlambda)
        '
        'FunDesc_sRAND_Poisson
        '
        Me.FunDesc_sRAND_Poisson.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_Poisson.FunctionName = "sRAND_Poisson"
        Me.FunDesc_sRAND_Poisson.ParameterDescriptors.Add(Me.PramDesc_sRAND_Poissonlambda)
        Me.FunDesc_sRAND_Poisson.ParameterDescriptors.Add(Me.PramDesc_sRAND_PoissonUniformRandom)
        '
        'FunDesc_sLOGLIK_Poisson
        '
        Me.FunDesc_sLOGLIK_Poisson.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_Poisson.FunctionName = "sLOGLIK_Poisson"
        Me.FunDesc_sLOGLIK_Poisson.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Poissondata)
        Me.FunDesc_sLOGLIK_Poisson.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Poissonlambda)
        '
        'FunDesc_sFIT_Poisson
        '
        Me.FunDesc_sFIT_Poisson.Description = "Returns the parameters of the distribution in the order they appear in related " & _
            "functions."
        Me.FunDesc_sFIT_Poisson.FunctionName = "sFIT_Poisson"
        Me.FunDesc_sFIT_Poisson.ParameterDescriptors.Add(Me.PramDesc_sFIT_Poissondata)
        '
        'FunDesc_sPDF_Binomial
        '
        Me.FunDesc_sPDF_Binomial.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_Binomial.FunctionName = "sPDF_Binomial"
        Me.FunDesc_sPDF_Binomial.ParameterDescriptors.Add(Me.PramDesc_sPDF_Binomialx)
        Me.FunDesc_sPDF_Binomial.ParameterDescriptors.Add(Me.PramDesc_sPDF_Binomialnumber_of_trials)
        Me.FunDesc_sPDF_Binomial.ParameterDescriptors.Add(Me.PramDesc_sPDF_Binomialprobability_of_success)
        '
        'FunDesc_sCDF_Binomial
        '
        Me.FunDesc_sCDF_Binomial.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_Binomial.FunctionName = "sCDF_Binomial"
        Me.FunDesc_sCDF_Binomial.ParameterDescriptors.Add(Me.PramDesc_sCDF_Binomialx)
        Me.FunDesc_sCDF_Binomial.ParameterDescriptors.Add(Me.PramDesc_sCDF_Binomialnumber_of_trials)
        Me.FunDesc_sCDF_Binomial.ParameterDescriptors.Add(Me.PramDesc_sCDF_Binomialprobability_of_success)
        '
        'FunDesc_sINV_Binomial
        '
        Me.FunDesc_sINV_Binomial.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_Binomial.FunctionName = "sINV_Binomial"
        Me.FunDesc_sINV_Binomial.ParameterDescriptors.Add(Me.PramDesc_sINV_Binomialprobability)
        Me.FunDesc_sINV_Binomial.ParameterDescriptors.Add(Me.PramDesc_sINV_Binomialnumber_of_trials)
        Me.FunDesc_sINV_Binomial.ParameterDescriptors.Add(Me.PramDesc_sINV_Binomialprobability_of_success)
        '
        'FunDesc_sRAND_Binomial
        '
        Me.FunDesc_sRAND_Binomial.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_Binomial.FunctionName = "sRAND_Binomial"
        Me.FunDesc_sRAND_Binomial.ParameterDescriptors.Add(Me.PramDesc_sRAND_Binomialnumber_of_trials)
        Me.FunDesc_sRAND_Binomial.ParameterDescriptors.Add(Me.PramDesc_sRAND_Binomialprobability_of_success)
        Me.FunDesc_sRAND_Binomial.ParameterDescriptors.Add(Me.PramDesc_sRAND_BinomialUniformRandom)
        '
        'FunDesc_sLOGLIK_Binomial
        '
        Me.FunDesc_sLOGLIK_Binomial.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_Binomial.FunctionName = "sLOGLIK_Binomial"
        Me.FunDesc_sLOGLIK_Binomial.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Binomialdata)
        Me.FunDesc_sLOGLIK_Binomial.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Binomialnumber_of_trials)
        Me.FunDesc_sLOGLIK_Binomial.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Binomialprobability_of_success)
        '
        'FunDesc_sFIT_Binomial
        '
        Me.FunDesc_sFIT_Binomial.Description = "Returns the parameters of the distribution in the order they appear in related " & _
            "functions."
        Me.FunDesc_sFIT_Binomial.FunctionName = "sFIT_Binomial"
        Me.FunDesc_sFIT_Binomial.ParameterDescriptors.Add(Me.PramDesc_sFIT_Binomialdata)
        '
        'FunDesc_sPDF_NegativeBinomial
        '
        Me.FunDesc_sPDF_NegativeBinomial.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_NegativeBinomial.FunctionName = "sPDF_NegativeBinomial"
        Me.FunDesc_sPDF_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sPDF_NegativeBinomialx)
        Me.FunDesc_sPDF_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sPDF_NegativeBinomialnumber_of_successful_trials)
        Me.FunDesc_sPDF_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sPDF_NegativeBinomialprobability_of_success)
        '
        'FunDesc_sCDF_NegativeBinomial
        '
        Me.FunDesc_sCDF_NegativeBinomial.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_NegativeBinomial.FunctionName = "sCDF_NegativeBinomial"
        Me.FunDesc_sCDF_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sCDF_NegativeBinomialx)
        Me.FunDesc_sCDF_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sCDF_NegativeBinomialnumber_of_successful_trials)
        Me.FunDesc_sCDF_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sCDF_NegativeBinomialprobability_of_success)
        '
        'FunDesc_sINV_NegativeBinomial
        '
        Me.FunDesc_sINV_NegativeBinomial.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_NegativeBinomial.FunctionName = "sINV_NegativeBinomial"
        Me.FunDesc_sINV_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sINV_NegativeBinomialprobability)
        Me.FunDesc_sINV_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sINV_NegativeBinomialnumber_of_successful_trials)
        Me.FunDesc_sINV_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sINV_NegativeBinomialprobability_of_success)
        '
        'FunDesc_sRAND_NegativeBinomial
        '
        Me.FunDesc_sRAND_NegativeBinomial.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_NegativeBinomial.FunctionName = "sRAND_NegativeBinomial"
        Me.FunDesc_sRAND_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sRAND_NegativeBinomialnumber_of_successful_trials)
        Me.FunDesc_sRAND_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sRAND_NegativeBinomialprobability_of_success)
        Me.FunDesc_sRAND_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sRAND_NegativeBinomialUniformRandom)
        '
        'FunDesc_sLOGLIK_NegativeBinomial
        '
        Me.FunDesc_sLOGLIK_NegativeBinomial.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_NegativeBinomial.FunctionName = "sLOGLIK_NegativeBinomial"
        Me.FunDesc_sLOGLIK_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NegativeBinomialdata)
        Me.FunDesc_sLOGLIK_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NegativeBinomialnumber_of_successful_trials)
        Me.FunDesc_sLOGLIK_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_NegativeBinomialprobability_of_success)
        '
        'FunDesc_sFIT_NegativeBinomial
        '
        Me.FunDesc_sFIT_NegativeBinomial.Description = "Returns the parameters of the distribution in the order they appear in related " & _
            "functions."
        Me.FunDesc_sFIT_NegativeBinomial.FunctionName = "sFIT_NegativeBinomial"
        Me.FunDesc_sFIT_NegativeBinomial.ParameterDescriptors.Add(Me.PramDesc_sFIT_NegativeBinomialdata)
        '
        'FunDesc_sPDF_Hypergeometric
        '
        Me.FunDesc_sPDF_Hypergeometric.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_Hypergeometric.FunctionName = "sPDF_Hypergeometric"
        Me.FunDesc_sPDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sPDF_Hypergeometricx)
        Me.FunDesc_sPDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sPDF_Hypergeometricnumber_of_target_itens)
        Me.FunDesc_sPDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sPDF_Hypergeometricnumber_of_samples_drawn)
        Me.FunDesc_sPDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sPDF_Hypergeometricsize_of_population)
        '
        'FunDesc_sCDF_Hypergeometric
        '
        Me.FunDesc_sCDF_Hypergeometric.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_Hypergeometric.FunctionName = "sCDF_Hypergeometric"
        Me.FunDesc_sCDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sCDF_Hypergeometricx)
        Me.FunDesc_sCDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sCDF_Hypergeometricnumber_of_target_itens)
        Me.FunDesc_sCDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sCDF_Hypergeometricnumber_of_samples_drawn)
        Me.FunDesc_sCDF_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sCDF_Hypergeometricsize_of_population)
        '
        'FunDesc_sINV_Hypergeometric
        '
        Me.FunDesc_sINV_Hypergeometric.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_Hypergeometric.FunctionName = "sINV_Hypergeometric"
        Me.FunDesc_sINV_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sINV_Hypergeometricprobability)
        Me.FunDesc_sINV_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sINV_Hypergeometricnumber_of_target_itens)
        Me.FunDesc_sINV_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sINV_Hypergeometricnumber_of_samples_drawn)
        Me.FunDesc_sINV_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sINV_Hypergeometricsize_of_population)
        '
        'FunDesc_sRAND_Hypergeometric
        '
        Me.FunDesc_sRAND_Hypergeometric.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_Hypergeometric.FunctionName = "sRAND_Hypergeometric"
        Me.FunDesc_sRAND_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sRAND_Hypergeometricnumber_of_target_itens)
        Me.FunDesc_sRAND_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sRAND_Hypergeometricnumber_of_samples_drawn)
        Me.FunDesc_sRAND_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sRAND_Hypergeometricsize_of_population)
        Me.FunDesc_sRAND_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sRAND_HypergeometricUniformRandom)
        '
        'FunDesc_sLOGLIK_Hypergeometric
        '
        Me.FunDesc_sLOGLIK_Hypergeometric.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_Hypergeometric.FunctionName = "sLOGLIK_Hypergeometric"
        Me.FunDesc_sLOGLIK_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Hypergeometricdata)
        Me.FunDesc_sLOGLIK_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Hypergeometricnumber_of_target_itens)
        Me.FunDesc_sLOGLIK_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Hypergeometricnumber_of_samples_drawn)
        Me.FunDesc_sLOGLIK_Hypergeometric.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Hypergeometricsize_of_population)
        '
        'FunDesc_sPDF_Geometric
        '
        Me.FunDesc_sPDF_Geometric.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_Geometric.FunctionName = "sPDF_Geometric"
        Me.FunDesc_sPDF_Geometric.ParameterDescriptors.Add(Me.PramDesc_sPDF_Geometricx)
        Me.FunDesc_sPDF_Geometric.ParameterDescriptors.Add(Me.PramDesc_sPDF_GeometricprobabilityOfSuccess)
        '
        'FunDesc_sCDF_Geometric
        '
        Me.FunDesc_sCDF_Geometric.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_Geometric.FunctionName = "sCDF_Geometric"
        Me.FunDesc_sCDF_Geometric.ParameterDescriptors.Add(Me.PramDesc_sCDF_Geometricx)
        Me.FunDesc_sCDF_Geometric.ParameterDescriptors.Add(Me.PramDesc_sCDF_GeometricprobabilityOfSuccess)
        '
        'FunDesc_sINV_Geometric
        '
        Me.FunDesc_sINV_Geometric.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_Geometric.FunctionName = "sINV_Geometric"
        Me.FunDesc_sINV_Geometric.ParameterDescriptors.Add(Me.PramDesc_sINV_Geometricprobability)
        Me.FunDesc_sINV_Geometric.ParameterDescriptors.Add(Me.PramDesc_sINV_GeometricprobabilityOfSuccess)
        '
        'FunDesc_sRAND_Geometric
        '
        Me.FunDesc_sRAND_Geometric.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_Geometric.FunctionName = "sRAND_Geometric"
        Me.FunDesc_sRAND_Geometric.ParameterDescriptors.Add(Me.PramDesc_sRAND_GeometricprobabilityOfSuccess)
        Me.FunDesc_sRAND_Geometric.ParameterDescriptors.Add(Me.PramDesc_sRAND_GeometricUniformRandom)
        '
        'FunDesc_sLOGLIK_Geometric
        '
        Me.FunDesc_sLOGLIK_Geometric.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_Geometric.FunctionName = "sLOGLIK_Geometric"
        Me.FunDesc_sLOGLIK_Geometric.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Geometricdata)
        Me.FunDesc_sLOGLIK_Geometric.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_GeometricprobabilityOfSuccess)
        '
        'FunDesc_sFIT_Geometric
        '
        Me.FunDesc_sFIT_Geometric.Description = "Returns the parameters of the distribution in the order they appear in related " & _
            "functions."
        Me.FunDesc_sFIT_Geometric.FunctionName = "sFIT_Geometric"
        Me.FunDesc_sFIT_Geometric.ParameterDescriptors.Add(Me.PramDesc_sFIT_Geometricdata)
        '
        'FunDesc_sPDF_Logarithmic
        '
        Me.FunDesc_sPDF_Logarithmic.Description = "Returns the probability density function of the distribution."
        Me.FunDesc_sPDF_Logarithmic.FunctionName = "sPDF_Logarithmic"
        Me.FunDesc_sPDF_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sPDF_Logarithmicx)
        Me.FunDesc_sPDF_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sPDF_LogarithmicprobabilityOfSuccess)
        '
        'FunDesc_sCDF_Logarithmic
        '
        Me.FunDesc_sCDF_Logarithmic.Description = "Returns the cumulative density function of the distribution."
        Me.FunDesc_sCDF_Logarithmic.FunctionName = "sCDF_Logarithmic"
        Me.FunDesc_sCDF_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sCDF_Logarithmicx)
        Me.FunDesc_sCDF_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sCDF_LogarithmicprobabilityOfSuccess)
        '
        'FunDesc_sINV_Logarithmic
        '
        Me.FunDesc_sINV_Logarithmic.Description = "Returns the  inverse cumulative density function of the distribution."
        Me.FunDesc_sINV_Logarithmic.FunctionName = "sINV_Logarithmic"
        Me.FunDesc_sINV_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sINV_Logarithmicprobability)
        Me.FunDesc_sINV_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sINV_LogarithmicprobabilityOfSuccess)
        '
        'FunDesc_sRAND_Logarithmic
        '
        Me.FunDesc_sRAND_Logarithmic.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_Logarithmic.FunctionName = "sRAND_Logarithmic"
        Me.FunDesc_sRAND_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sRAND_LogarithmicprobabilityOfSuccess)
        Me.FunDesc_sRAND_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sRAND_LogarithmicUniformRandom)
        '
        'FunDesc_sLOGLIK_Logarithmic
        '
        Me.FunDesc_sLOGLIK_Logarithmic.Description = "Returns the log likelihood that data was sampled from the distribution."
        Me.FunDesc_sLOGLIK_Logarithmic.FunctionName = "sLOGLIK_Logarithmic"
        Me.FunDesc_sLOGLIK_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_Logarithmicdata)
        Me.FunDesc_sLOGLIK_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sLOGLIK_LogarithmicprobabilityOfSuccess)
        '
        'FunDesc_sFIT_Logarithmic
        '
        Me.FunDesc_sFIT_Logarithmic.Description = "Returns the parameters of the distribution in the order they appear in related " & _
            "functions."
        Me.FunDesc_sFIT_Logarithmic.FunctionName = "sFIT_Logarithmic"
        Me.FunDesc_sFIT_Logarithmic.ParameterDescriptors.Add(Me.PramDesc_sFIT_Logarithmicdata)
        '
        'FunDesc_sRAND_MultivariateNormal
        '
        Me.FunDesc_sRAND_MultivariateNormal.Description = "Returns a random sample of the distribution."
        Me.FunDesc_sRAND_MultivariateNormal.FunctionName = "sRAND_MultivariateNormal"
        Me.FunDesc_sRAND_MultivariateNormal.ParameterDescriptors.Add(Me.PramDesc_sRAND_MultivariateNormalMeanVector)
        Me.FunDesc_sRAND_MultivariateNormal.ParameterDescriptors.Add(Me.PramDesc_sRAND_MultivariateNormalCovarianceMatrix)
        Me.FunDesc_sRAND_MultivariateNormal.ParameterDescriptors.Add(Me.PramDesc_sRAND_MultivariateNormalSampleSize)
        '
        'FunDesc_sRankDistributions
        '
        Me.FunDesc_sRankDistributions.Description = "Returns the rank of the distributions according to the data."
        Me.FunDesc_sRankDistributions.FunctionName = "sRankDistributions"
        Me.FunDesc_sRankDistributions.ParameterDescriptors.Add(Me.PramDesc_sRankDistributionsdata)
        Me.FunDesc_sRankDistributions.ParameterDescriptors.Add(Me.PramDesc_sRankDistributionsListOfDistributionsToTest)
        '
        'FunDesc_sCounter
        '
        Me.FunDesc_sCounter.Description = "Returns a counter of spreadsheet calculations."
        Me.FunDesc_sCounter.FunctionName = "sCounter"
        Me.FunDesc_sCounter.ParameterDescriptors.Add(Me.PramDesc_sCounterCounterNumber)
        Me.FunDesc_sCounter.ParameterDescriptors.Add(Me.PramDesc_sCounterCounterInicialValue)
        Me.FunDesc_sCounter.ParameterDescriptors.Add(Me.PramDesc_sCounterLoopCounterAfterNumber)
        Me.FunDesc_sCounter.ParameterDescriptors.Add(Me.PramDesc_sCounterIncrement)
        '
        'FunDesc_sLag
        '
        Me.FunDesc_sLag.Description = "Returns the cell value in the previous calculations."
        Me.FunDesc_sLag.FunctionName = "sLag"
        Me.FunDesc_sLag.ParameterDescriptors.Add(Me.PramDesc_sLagTarget)
        Me.FunDesc_sLag.ParameterDescriptors.Add(Me.PramDesc_sLagLagNumber)
        '
        'FunDesc_sActuarialTablesList
        '
        Me.FunDesc_sActuarialTablesList.Description = "Returns all actuarial tables in database. "
        Me.FunDesc_sActuarialTablesList.FunctionName = "sActuarialTablesList"
        '
        'FunDesc_sActuarialTableValues
        '
        Me.FunDesc_sActuarialTableValues.Description = "Returns the values of selected table."
        Me.FunDesc_sActuarialTableValues.FunctionName = "sActuarialTableValues"
        Me.FunDesc_sActuarialTableValues.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableValuesTableNumberOrNameOrRange)
        '
        'FunDesc_sActuarialTableName
        '
        Me.FunDesc_sActuarialTableName.Description = "Returns the name of the table for the specified table number."
        Me.FunDesc_sActuarialTableName.FunctionName = "sActuarialTableName"
        Me.FunDesc_sActuarialTableName.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableNamen)
        '
        'FunDesc_sActuarialqxVector
        '
        Me.FunDesc_sActuarialqxVector.Description = "Returns the mortality rates, morbidity rates or scale of selected table."
        Me.FunDesc_sActuarialqxVector.FunctionName = "sActuarialqxVector"
        Me.FunDesc_sActuarialqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxVectorTableNumberOrNameOrRange)
        '
        'FunDesc_sActuarialqxValue
        '
        Me.FunDesc_sActuarialqxValue.Description = "Returns the mortality rate, morbidity rate or scale in selected table at a given " & _
            "age."
        Me.FunDesc_sActuarialqxValue.FunctionName = "sActuarialqxValue"
        Me.FunDesc_sActuarialqxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialqxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxValuex)
        '
        'FunDesc_sActuarialpxValue
        '
        Me.FunDesc_sActuarialpxValue.Description = "Returns the survivorship probability in selected table at a given age."
        Me.FunDesc_sActuarialpxValue.FunctionName = "sActuarialpxValue"
        Me.FunDesc_sActuarialpxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialpxValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialpxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialpxValuex)
        '
        'FunDesc_sActuarialpxVector
        '
        Me.FunDesc_sActuarialpxVector.Description = "Returns the survivorship probability of selected table."
        Me.FunDesc_sActuarialpxVector.FunctionName = "sActuarialpxVector"
        Me.FunDesc_sActuarialpxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialpxVectorTableNumberOrNameOrRange)
        '
        'FunDesc_sActuarialnpxValue
        '
        Me.FunDesc_sActuarialnpxValue.Description = "Returns the probability that a life age x will survive n years."
        Me.FunDesc_sActuarialnpxValue.FunctionName = "sActuarialnpxValue"
        Me.FunDesc_sActuarialnpxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxValuen)
        Me.FunDesc_sActuarialnpxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialnpxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxValuex)
        '
        'FunDesc_sActuarialnpxVector
        '
        Me.FunDesc_sActuarialnpxVector.Description = "Returns a vector with the probabilities of an individual aged x to be alive at ag" & _
            "es 0-130."
        Me.FunDesc_sActuarialnpxVector.FunctionName = "sActuarialnpxVector"
        Me.FunDesc_sActuarialnpxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialnpxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxVectorx)
        '
        'FunDesc_sActuarialqxnpxVector
        '
        Me.FunDesc_sActuarialqxnpxVector.Description = "Returns a vector with the probabilities of an individual aged x dying on the exac" & _
            "t age of 0-130."
        Me.FunDesc_sActuarialqxnpxVector.FunctionName = "sActuarialqxnpxVector"
        Me.FunDesc_sActuarialqxnpxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxnpxVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialqxnpxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxnpxVectorx)
        '
        'FunDesc_sActuarialexValue
        '
        Me.FunDesc_sActuarialexValue.Description = "Returns the remaining life expectancy of a person aged x."
        Me.FunDesc_sActuarialexValue.FunctionName = "sActuarialexValue"
        Me.FunDesc_sActuarialexValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialexValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialexValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialexValuex)
        '
        'FunDesc_sActuarialOmegaValue
        '
        Me.FunDesc_sActuarialOmegaValue.Description = "Returns the age that can not be achieved by any person of the initial population." & _
            ""
        Me.FunDesc_sActuarialOmegaValue.FunctionName = "sActuarialOmegaValue"
        Me.FunDesc_sActuarialOmegaValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialOmegaValueTableNumberOrNameOrRange)
        '
        'FunDesc_sActuariallxVector
        '
        Me.FunDesc_sActuariallxVector.Description = "Returns a vector with the number of living people at ages 0-130."
        Me.FunDesc_sActuariallxVector.FunctionName = "sActuariallxVector"
        Me.FunDesc_sActuariallxVector.ParameterDescriptors.Add(Me.PramDesc_sActuariallxVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuariallxVector.ParameterDescriptors.Add(Me.PramDesc_sActuariallxVectorInitialPopulation)
        '
        'FunDesc_sActuariallxValue
        '
        Me.FunDesc_sActuariallxValue.Description = "Returns the number of persons who attain age x."
        Me.FunDesc_sActuariallxValue.FunctionName = "sActuariallxValue"
        Me.FunDesc_sActuariallxValue.ParameterDescriptors.Add(Me.PramDesc_sActuariallxValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuariallxValue.ParameterDescriptors.Add(Me.PramDesc_sActuariallxValuex)
        Me.FunDesc_sActuariallxValue.ParameterDescriptors.Add(Me.PramDesc_sActuariallxValueInitialPopulation)
        '
        'FunDesc_sActuarialdxVector
        '
        Me.FunDesc_sActuarialdxVector.Description = "Returns a vector with the number of people who die at ages 0-130."
        Me.FunDesc_sActuarialdxVector.FunctionName = "sActuarialdxVector"
        Me.FunDesc_sActuarialdxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdxVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialdxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdxVectorInitialPopulation)
        '
        'FunDesc_sActuarialdxValue
        '
        Me.FunDesc_sActuarialdxValue.Description = "Returns the number of persons who die between ages x and x+1."
        Me.FunDesc_sActuarialdxValue.FunctionName = "sActuarialdxValue"
        Me.FunDesc_sActuarialdxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialdxValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialdxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialdxValuex)
        Me.FunDesc_sActuarialdxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialdxValueInitialPopulation)
        '
        'FunDesc_sActuarialTable
        '
        Me.FunDesc_sActuarialTable.Description = "Returns the complete life table for selected table."
        Me.FunDesc_sActuarialTable.FunctionName = "sActuarialTable"
        Me.FunDesc_sActuarialTable.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialTable.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableInitialPopulation)
        '
        'FunDesc_sActuarialRANDqxVector
        '
        Me.FunDesc_sActuarialRANDqxVector.Description = "Returns a random vector representing ages 0-130 of an individual aged x with the " & _
            "states 0 for living or healthy and 1 for dead or disabled."
        Me.FunDesc_sActuarialRANDqxVector.FunctionName = "sActuarialRANDqxVector"
        Me.FunDesc_sActuarialRANDqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialRANDqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxVectorx)
        '
        'FunDesc_sActuarialRANDqxValue
        '
        Me.FunDesc_sActuarialRANDqxValue.Description = "Returns a random age of death or disability of an individual aged x. "
        Me.FunDesc_sActuarialRANDqxValue.FunctionName = "sActuarialRANDqxValue"
        Me.FunDesc_sActuarialRANDqxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialRANDqxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxValuex)
        '
        'FunDesc_sActuarialRANDqxVectorPopulation
        '
        Me.FunDesc_sActuarialRANDqxVectorPopulation.Description = "Returns a random vector with the number of people who died or became disabled at " & _
            "ages 0-130."
        Me.FunDesc_sActuarialRANDqxVectorPopulation.FunctionName = "sActuarialRANDqxVectorPopulation"
        Me.FunDesc_sActuarialRANDqxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialRANDqxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxVectorPopulationPopulation)
        Me.FunDesc_sActuarialRANDqxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRANDqxVectorPopulationx)
        '
        'FunDesc_sActuarialRAND3qxVector
        '
        Me.FunDesc_sActuarialRAND3qxVector.Description = "Returns the respective random states at ages 0-130 of an individual aged x: " & _
            "1 = is disabled, 1 = dead of a healthy person, 1 = dead of a disabled person."
        Me.FunDesc_sActuarialRAND3qxVector.FunctionName = "sActuarialRAND3qxVector"
        Me.FunDesc_sActuarialRAND3qxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialRAND3qxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorTableNormalLife)
        Me.FunDesc_sActuarialRAND3qxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorTableDisabledLife)
        Me.FunDesc_sActuarialRAND3qxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorx)
        Me.FunDesc_sActuarialRAND3qxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorisval)
        '
        'FunDesc_sActuarialRAND3qxValue
        '
        Me.FunDesc_sActuarialRAND3qxValue.Description = "Returns a random vector with ages in which the events of becoming disabled, death " & _
            "of a healthy person and death of a disabled person occurred."
        Me.FunDesc_sActuarialRAND3qxValue.FunctionName = "sActuarialRAND3qxValue"
        Me.FunDesc_sActuarialRAND3qxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialRAND3qxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxValueTableNormalLife)
        Me.FunDesc_sActuarialRAND3qxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxValueTableDisabledLife)
        Me.FunDesc_sActuarialRAND3qxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxValuex)
        Me.FunDesc_sActuarialRAND3qxValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxValueisval)
        '
        'FunDesc_sActuarialRAND3qxVectorPopulation
        '
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.Description = "Returns a random vector with the numbers:  alive and healthy people, alive and d" & _
            "isabled people, deaths of healthy persons and deaths of disabled persons."
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.FunctionName = "sActuarialRAND3qxVectorPopulation"
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife)
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife)
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorPopulationPopulation)
        Me.FunDesc_sActuarialRAND3qxVectorPopulation.ParameterDescriptors.Add(Me.PramDesc_sActuarialRAND3qxVectorPopulationx)
        '
        'FunDesc_sActuarialGenerationalTableqxMatrix
        '
        Me.FunDesc_sActuarialGenerationalTableqxMatrix.Description = "Returns a collection of mortality rates projected by year."
        Me.FunDesc_sActuarialGenerationalTableqxMatrix.FunctionName = "sActuarialGenerationalTableqxMatrix"
        Me.FunDesc_sActuarialGenerationalTableqxMatrix.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialGenerationalTableqxMatrix.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialGenerationalTableqxMatrix.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable)
        '
        'FunDesc_sActuarialGenerational2dTableqxMatrix
        '
        Me.FunDesc_sActuarialGenerational2dTableqxMatrix.Description = "Returns a collection of mortality rates projected by year."
        Me.FunDesc_sActuarialGenerational2dTableqxMatrix.FunctionName = "sActuarialGenerational2dTableqxMatrix"
        Me.FunDesc_sActuarialGenerational2dTableqxMatrix.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialGenerational2dTableqxMatrix.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber)
        Me.FunDesc_sActuarialGenerational2dTableqxMatrix.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber)
        '
        'FunDesc_sActuarialGenerationalTableqxVector
        '
        Me.FunDesc_sActuarialGenerationalTableqxVector.Description = "Returns the appropriate mortality rates vector for an individual aged x using a " & _
            "generational mortality table."
        Me.FunDesc_sActuarialGenerationalTableqxVector.FunctionName = "sActuarialGenerationalTableqxVector"
        Me.FunDesc_sActuarialGenerationalTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialGenerationalTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialGenerationalTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable)
        Me.FunDesc_sActuarialGenerationalTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerationalTableqxVectorx)
        '
        'FunDesc_sActuarialGenerational2dTableqxVector
        '
        Me.FunDesc_sActuarialGenerational2dTableqxVector.Description = "Returns the appropriate mortality rates vector for an individual aged x using a " & _
            "generational mortality table."
        Me.FunDesc_sActuarialGenerational2dTableqxVector.FunctionName = "sActuarialGenerational2dTableqxVector"
        Me.FunDesc_sActuarialGenerational2dTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialGenerational2dTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber)
        Me.FunDesc_sActuarialGenerational2dTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber)
        Me.FunDesc_sActuarialGenerational2dTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable)
        Me.FunDesc_sActuarialGenerational2dTableqxVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialGenerational2dTableqxVectorx)
        '
        'FunDesc_sActuarialnpxnpixVector
        '
        Me.FunDesc_sActuarialnpxnpixVector.Description = "Returns a matrix with the probabilities of an individual aged x to be alive and h" & _
            "ealthy (column 1) and the probabilities of him to be alive and disabled (column " & _
            "2) at ages 0-130."
        Me.FunDesc_sActuarialnpxnpixVector.FunctionName = "sActuarialnpxnpixVector"
        Me.FunDesc_sActuarialnpxnpixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialnpxnpixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorTableNormalLife)
        Me.FunDesc_sActuarialnpxnpixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorTableDisabledLife)
        Me.FunDesc_sActuarialnpxnpixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorx)
        Me.FunDesc_sActuarialnpxnpixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorisval)
        '
        'FunDesc_sActuarialTableMultipleDecrement
        '
        Me.FunDesc_sActuarialTableMultipleDecrement.Description = "Returns multiple decrement life table."
        Me.FunDesc_sActuarialTableMultipleDecrement.FunctionName = "sActuarialTableMultipleDecrement"
        Me.FunDesc_sActuarialTableMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialTableMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableMultipleDecrementTableNormalLife)
        Me.FunDesc_sActuarialTableMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableMultipleDecrementTableDisabledLife)
        Me.FunDesc_sActuarialTableMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableMultipleDecrementx)
        Me.FunDesc_sActuarialTableMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialTableMultipleDecrementInitialPopulation)
        '
        'FunDesc_sActuarialFlatRateVector
        '
        Me.FunDesc_sActuarialFlatRateVector.Description = "Returns a vector of size 131 with the specified yield rate."
        Me.FunDesc_sActuarialFlatRateVector.FunctionName = "sActuarialFlatRateVector"
        Me.FunDesc_sActuarialFlatRateVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialFlatRateVectorrate)
        '
        'FunDesc_sActuarialnpxnpixVectorMultipleDecrement
        '
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.Description = "Returns a matrix with the probabilities of an individual aged x to be alive and h" & _
            "ealthy (column 1) and the probabilities of him to be alive and disabled (column " & _
            "2) at ages 0-130."
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.FunctionName = "sActuarialnpxnpixVectorMultipleDecrement"
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife)
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife)
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementx)
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval)
        '
        'FunDesc_sActuarialnqxnqixVector
        '
        Me.FunDesc_sActuarialnqxnqixVector.Description = "Returns the cumulative probability of an individual aged x dying by any decrement" & _
            " (death of healthy person or death of disabled person) at ages 0-130."
        Me.FunDesc_sActuarialnqxnqixVector.FunctionName = "sActuarialnqxnqixVector"
        Me.FunDesc_sActuarialnqxnqixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialnqxnqixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnqxnqixVectorTableNormalLife)
        Me.FunDesc_sActuarialnqxnqixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnqxnqixVectorTableDisabledLife)
        Me.FunDesc_sActuarialnqxnqixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnqxnqixVectorx)
        Me.FunDesc_sActuarialnqxnqixVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnqxnqixVectorisval)
        '
        'FunDesc_sActuarialnpxForecastVector
        '
        Me.FunDesc_sActuarialnpxForecastVector.Description = "Returns a vector with the probabilities of an individual aged x to be alive at ye" & _
            "ars 0-130."
        Me.FunDesc_sActuarialnpxForecastVector.FunctionName = "sActuarialnpxForecastVector"
        Me.FunDesc_sActuarialnpxForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialnpxForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxForecastVectorx)
        '
        'FunDesc_sActuarialqxnpxForecastVector
        '
        Me.FunDesc_sActuarialqxnpxForecastVector.Description = "Returns a vector with the probabilities of an individual aged x dying on the exac" & _
            "t years of 0-130."
        Me.FunDesc_sActuarialqxnpxForecastVector.FunctionName = "sActuarialqxnpxForecastVector"
        Me.FunDesc_sActuarialqxnpxForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange)
        Me.FunDesc_sActuarialqxnpxForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialqxnpxForecastVectorx)
        '
        'FunDesc_sActuarialnpxnpixForecastVector
        '
        Me.FunDesc_sActuarialnpxnpixForecastVector.Description = "Returns a matrix with the probabilities of an individual aged x to be alive and h" & _
            "ealthy (column 1) and the probabilities of him to be alive and disabled (column " & _
            "2) at years 0-130."
        Me.FunDesc_sActuarialnpxnpixForecastVector.FunctionName = "sActuarialnpxnpixForecastVector"
        Me.FunDesc_sActuarialnpxnpixForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialnpxnpixForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife)
        Me.FunDesc_sActuarialnpxnpixForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife)
        Me.FunDesc_sActuarialnpxnpixForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixForecastVectorx)
        Me.FunDesc_sActuarialnpxnpixForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixForecastVectorisval)
        '
        'FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector
        '
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.Description = "Returns a matrix with the probabilities of an individual aged x to be alive and h" & _
            "ealthy (column 1) and the probabilities of him to be alive and disabled (column " & _
            "2) at years 0-130."
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.FunctionName = "sActuarialnpxnpixMultipleDecrementForecastVector"
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled)
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife)
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife)
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx)
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval)
        '
        'FunDesc_sActuarialdummyForecastVector
        '
        Me.FunDesc_sActuarialdummyForecastVector.Description = "Returns a vector to indicate in the years 0-130 the occurrence of a permanent eve" & _
            "nt at age 'xevent' of an individual with age 'xnow'."
        Me.FunDesc_sActuarialdummyForecastVector.FunctionName = "sActuarialdummyForecastVector"
        Me.FunDesc_sActuarialdummyForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdummyForecastVectorxnow)
        Me.FunDesc_sActuarialdummyForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdummyForecastVectorxevent)
        Me.FunDesc_sActuarialdummyForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdummyForecastVectorbegin)
        '
        'FunDesc_sActuarialdummyVector
        '
        Me.FunDesc_sActuarialdummyVector.Description = "Returns a vector to indicate in the ages 0-130 the occurrence of a permanent even" & _
            "t at age 'xevent' of an individual with age 'xnow'."
        Me.FunDesc_sActuarialdummyVector.FunctionName = "sActuarialdummyVector"
        Me.FunDesc_sActuarialdummyVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdummyVectorxevent)
        Me.FunDesc_sActuarialdummyVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialdummyVectorbegin)
        '
        'FunDesc_sActuarialx
        '
        Me.FunDesc_sActuarialx.Description = "Returns a vector with the ages 0-130."
        Me.FunDesc_sActuarialx.FunctionName = "sActuarialx"
        '
        'FunDesc_sActuarialxForecastVector
        '
        Me.FunDesc_sActuarialxForecastVector.Description = "Returns a vector with the projected ages of an individual aged x in the years 0-1" & _
            "30."
        Me.FunDesc_sActuarialxForecastVector.FunctionName = "sActuarialxForecastVector"
        Me.FunDesc_sActuarialxForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialxForecastVectorx)
        '
        'FunDesc_sActuarialvalueForecastVector
        '
        Me.FunDesc_sActuarialvalueForecastVector.Description = "Returns a vector for the years 0-130 with the specified value at age 'xevent' of " & _
            "an individual with age 'xnow'."
        Me.FunDesc_sActuarialvalueForecastVector.FunctionName = "sActuarialvalueForecastVector"
        Me.FunDesc_sActuarialvalueForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialvalueForecastVectorxnow)
        Me.FunDesc_sActuarialvalueForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialvalueForecastVectorxevent)
        Me.FunDesc_sActuarialvalueForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialvalueForecastVectorvalue)
        '
        'FunDesc_sActuarialAccruedinterestForecastVector
        '
        Me.FunDesc_sActuarialAccruedinterestForecastVector.Description = "Returns the accumulated yield factor for the years 0-130."
        Me.FunDesc_sActuarialAccruedinterestForecastVector.FunctionName = "sActuarialAccruedinterestForecastVector"
        Me.FunDesc_sActuarialAccruedinterestForecastVector.ParameterDescriptors.Add(Me.PramDesc_sActuarialAccruedinterestForecastVectoryieldVector)
        '
        'FunDesc_sActuarialAnnuityCertainPresentValue
        '
        Me.FunDesc_sActuarialAnnuityCertainPresentValue.Description = "Returns the present value of an annuity-certain per annum for n years."
        Me.FunDesc_sActuarialAnnuityCertainPresentValue.FunctionName = "sActuarialAnnuityCertainPresentValue"
        Me.FunDesc_sActuarialAnnuityCertainPresentValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainPresentValueForwardVector)
        Me.FunDesc_sActuarialAnnuityCertainPresentValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainPresentValuen)
        Me.FunDesc_sActuarialAnnuityCertainPresentValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear)
        Me.FunDesc_sActuarialAnnuityCertainPresentValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate)
        '
        'FunDesc_sActuarialAnnuityCertainFutureValue
        '
        Me.FunDesc_sActuarialAnnuityCertainFutureValue.Description = "Returns the accumulated amount of an annuity-certain per annum for n years."
        Me.FunDesc_sActuarialAnnuityCertainFutureValue.FunctionName = "sActuarialAnnuityCertainFutureValue"
        Me.FunDesc_sActuarialAnnuityCertainFutureValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainFutureValueForwardVector)
        Me.FunDesc_sActuarialAnnuityCertainFutureValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainFutureValuen)
        Me.FunDesc_sActuarialAnnuityCertainFutureValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear)
        Me.FunDesc_sActuarialAnnuityCertainFutureValue.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate)
        '
        'FunDesc_sActuarialAnnuityLiability
        '
        Me.FunDesc_sActuarialAnnuityLiability.Description = "Returns the present value of an annuity to continue during the person's life, but" & _
            " not after the year n."
        Me.FunDesc_sActuarialAnnuityLiability.FunctionName = "sActuarialAnnuityLiability"
        Me.FunDesc_sActuarialAnnuityLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityLiabilityForwardVector)
        Me.FunDesc_sActuarialAnnuityLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityLiabilityTableNormalLife)
        Me.FunDesc_sActuarialAnnuityLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityLiabilityAge)
        Me.FunDesc_sActuarialAnnuityLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityLiabilityn)
        Me.FunDesc_sActuarialAnnuityLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear)
        Me.FunDesc_sActuarialAnnuityLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate)
        '
        'FunDesc_sActuarialAnnuityCashFlows
        '
        Me.FunDesc_sActuarialAnnuityCashFlows.Description = "Returns the cash flows of an annuity to continue during the person's life, but not" & _
            " after the year n. First column = raw cash flow, second column = actuarially pro" & _
            "jected cash flows, third column = financially and actuarially discounted cash fl" & _
            "ows."
        Me.FunDesc_sActuarialAnnuityCashFlows.FunctionName = "sActuarialAnnuityCashFlows"
        Me.FunDesc_sActuarialAnnuityCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCashFlowsForwardVector)
        Me.FunDesc_sActuarialAnnuityCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCashFlowsTableNormalLife)
        Me.FunDesc_sActuarialAnnuityCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCashFlowsAge)
        Me.FunDesc_sActuarialAnnuityCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCashFlowsn)
        Me.FunDesc_sActuarialAnnuityCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear)
        Me.FunDesc_sActuarialAnnuityCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate)
        '
        'FunDesc_sActuarialAssuranceLiability
        '
        Me.FunDesc_sActuarialAssuranceLiability.Description = "Returns the present value of an assurance valid for n years and payable at the en" & _
            "d of the year of the person's death."
        Me.FunDesc_sActuarialAssuranceLiability.FunctionName = "sActuarialAssuranceLiability"
        Me.FunDesc_sActuarialAssuranceLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceLiabilityForwardVector)
        Me.FunDesc_sActuarialAssuranceLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceLiabilityTableNormalLife)
        Me.FunDesc_sActuarialAssuranceLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceLiabilityAge)
        Me.FunDesc_sActuarialAssuranceLiability.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceLiabilityn)
        '
        'FunDesc_sActuarialAssuranceCashFlows
        '
        Me.FunDesc_sActuarialAssuranceCashFlows.Description = "Cash flows of an assurance valid for n years and payable at the end of the year o" & _
            "f the person's death. First column = raw cash flows, second column = actuarially" & _
            " projected cash flows, third column = financially and actuarially discounted ca" & _
            "sh flows."
        Me.FunDesc_sActuarialAssuranceCashFlows.FunctionName = "sActuarialAssuranceCashFlows"
        Me.FunDesc_sActuarialAssuranceCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceCashFlowsForwardVector)
        Me.FunDesc_sActuarialAssuranceCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceCashFlowsTableNormalLife)
        Me.FunDesc_sActuarialAssuranceCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceCashFlowsAge)
        Me.FunDesc_sActuarialAssuranceCashFlows.ParameterDescriptors.Add(Me.PramDesc_sActuarialAssuranceCashFlowsn)
        '
        'FunDesc_sActuarialSalaryPurchasingPowerFactor
        '
        Me.FunDesc_sActuarialSalaryPurchasingPowerFactor.Description = "Returns a factor to adjust the effect of monthly inflation on real annual income." & _
            ""
        Me.FunDesc_sActuarialSalaryPurchasingPowerFactor.FunctionName = "sActuarialSalaryPurchasingPowerFactor"
        Me.FunDesc_sActuarialSalaryPurchasingPowerFactor.ParameterDescriptors.Add(Me.PramDesc_sActuarialSalaryPurchasingPowerFactorInflation)
        '
        'FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector
        '
        Me.FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector.Description = "Returns the Social Security benefit projection for years 0-130."
    End Sub
End Class
