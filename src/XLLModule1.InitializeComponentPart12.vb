Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports SAFE.SAFEMathDll.SafeMatrixMath
Imports Excel = Microsoft.Office.Interop.Excel
Imports SAFE.SAFEMathDll.SafeStatsMath
Imports SAFE.SAFEMathDll.SafeNumericalMethods
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core


Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Private Sub InitializeComponentPart12()
        FunDesc_sMxStandardDeviationPopulation.ParameterDescriptors.Add(PramDesc_sMxStandardDeviationPopulationByCol)
        FunDesc_sMxVariancePopulation.Description = "Returns the population variance of each inputted series."
        FunDesc_sMxVariancePopulation.FunctionName = "sMxVariancePopulation"
        FunDesc_sMxVariancePopulation.ParameterDescriptors.Add(PramDesc_sMxVariancePopulationMatrix)
        FunDesc_sMxVariancePopulation.ParameterDescriptors.Add(PramDesc_sMxVariancePopulationByCol)
        FunDesc_sMxStandardDeviation.Description = "Returns the standard deviation of each inputted series."
        FunDesc_sMxStandardDeviation.FunctionName = "sMxStandardDeviation"
        FunDesc_sMxStandardDeviation.ParameterDescriptors.Add(PramDesc_sMxStandardDeviationMatrix)
        FunDesc_sMxStandardDeviation.ParameterDescriptors.Add(PramDesc_sMxStandardDeviationByCol)
        FunDesc_sMxVariance.Description = "Returns the variance of each inputted series."
        FunDesc_sMxVariance.FunctionName = "sMxVariance"
        FunDesc_sMxVariance.ParameterDescriptors.Add(PramDesc_sMxVarianceMatrix)
        FunDesc_sMxVariance.ParameterDescriptors.Add(PramDesc_sMxVarianceByCol)
        FunDesc_sMxSkewness.Description = "Returns the skewness of each inputted series."
        FunDesc_sMxSkewness.FunctionName = "sMxSkewness"
        FunDesc_sMxSkewness.ParameterDescriptors.Add(PramDesc_sMxSkewnessMatrix)
        FunDesc_sMxSkewness.ParameterDescriptors.Add(PramDesc_sMxSkewnessByCol)
        FunDesc_sMxSkewnessPopulation.Description = "Returns the population skewness of each inputted series."
        FunDesc_sMxSkewnessPopulation.FunctionName = "sMxSkewnessPopulation"
        FunDesc_sMxSkewnessPopulation.ParameterDescriptors.Add(PramDesc_sMxSkewnessPopulationMatrix)
        FunDesc_sMxSkewnessPopulation.ParameterDescriptors.Add(PramDesc_sMxSkewnessPopulationByCol)
        FunDesc_sMxKurtosis.Description = "Returns the kurtosis of each inputted series."
        FunDesc_sMxKurtosis.FunctionName = "sMxKurtosis"
        FunDesc_sMxKurtosis.ParameterDescriptors.Add(PramDesc_sMxKurtosisMatrix)
        FunDesc_sMxKurtosis.ParameterDescriptors.Add(PramDesc_sMxKurtosisByCol)
        FunDesc_sMxKurtosisPopulation.Description = "Returns the population kurtosis of each inputted series."
        FunDesc_sMxKurtosisPopulation.FunctionName = "sMxKurtosisPopulation"
        FunDesc_sMxKurtosisPopulation.ParameterDescriptors.Add(PramDesc_sMxKurtosisPopulationMatrix)
        FunDesc_sMxKurtosisPopulation.ParameterDescriptors.Add(PramDesc_sMxKurtosisPopulationByCol)
        FunDesc_sMxGetChange.Description = "Returns the change within each inputted series."
        FunDesc_sMxGetChange.FunctionName = "sMxGetChange"
        FunDesc_sMxGetChange.ParameterDescriptors.Add(PramDesc_sMxGetChangeMatrix)
        FunDesc_sMxGetChange.ParameterDescriptors.Add(PramDesc_sMxGetChangeByCol)
        FunDesc_sMxPercentageChange.Description = "Returns the percentage change within each inputted series."
        FunDesc_sMxPercentageChange.FunctionName = "sMxPercentageChange"
        FunDesc_sMxPercentageChange.ParameterDescriptors.Add(PramDesc_sMxPercentageChangeMatrix)
        FunDesc_sMxPercentageChange.ParameterDescriptors.Add(PramDesc_sMxPercentageChangeByCol)
        FunDesc_sMxReturnsSimple.Description = "Returns the simple returns of each inputted series."
        FunDesc_sMxReturnsSimple.FunctionName = "sMxReturnsSimple"
        FunDesc_sMxReturnsSimple.ParameterDescriptors.Add(PramDesc_sMxReturnsSimpleMatrix)
        FunDesc_sMxReturnsSimple.ParameterDescriptors.Add(PramDesc_sMxReturnsSimpleByCol)
        FunDesc_sMxExponentialGrowthRate.Description = "Returns the exponential growth rate within each inputted series."
        FunDesc_sMxExponentialGrowthRate.FunctionName = "sMxExponentialGrowthRate"
        FunDesc_sMxExponentialGrowthRate.ParameterDescriptors.Add(PramDesc_sMxExponentialGrowthRateMatrix)
        FunDesc_sMxExponentialGrowthRate.ParameterDescriptors.Add(PramDesc_sMxExponentialGrowthRateByCol)
        FunDesc_sMxReturnsCompound.Description = "Returns the compounded returns of each inputted series."
        FunDesc_sMxReturnsCompound.FunctionName = "sMxReturnsCompound"
        FunDesc_sMxReturnsCompound.ParameterDescriptors.Add(PramDesc_sMxReturnsCompoundMatrix)
        FunDesc_sMxReturnsCompound.ParameterDescriptors.Add(PramDesc_sMxReturnsCompoundByCol)
        FunDesc_sMxCorrelationToPositiveDefinite.Description = "Returns an approximation of the correlation matrix that is positive definite."
        FunDesc_sMxCorrelationToPositiveDefinite.FunctionName = "sMxCorrelationToPositiveDefinite"
        FunDesc_sMxCorrelationToPositiveDefinite.ParameterDescriptors.Add(PramDesc_sMxCorrelationToPositiveDefiniteCorrelationMatrix)
        FunDesc_sMxDecompositionCholesky.Description = "Returns the Cholesky decomposition."
        FunDesc_sMxDecompositionCholesky.FunctionName = "sMxDecompositionCholesky"
        FunDesc_sMxDecompositionCholesky.ParameterDescriptors.Add(PramDesc_sMxDecompositionCholeskyMatrix)
        FunDesc_sMxDiagonalize.Description = "Put all vector elements in the main diagonal of a matrix."
        FunDesc_sMxDiagonalize.FunctionName = "sMxDiagonalize"
        FunDesc_sMxDiagonalize.ParameterDescriptors.Add(PramDesc_sMxDiagonalizeVector)
        FunDesc_sMxGetDiagonal.Description = "Get the matrix main diagonal and put it on a vector. "
        FunDesc_sMxGetDiagonal.FunctionName = "sMxGetDiagonal"
        FunDesc_sMxGetDiagonal.ParameterDescriptors.Add(PramDesc_sMxGetDiagonalMatrix)
        FunDesc_sMxGetDiagonal.ParameterDescriptors.Add(PramDesc_sMxGetDiagonalColVector)
        FunDesc_sMxPseudoInverse.Description = "Returns the matrix pseudo-inverse."
        FunDesc_sMxPseudoInverse.FunctionName = "sMxPseudoInverse"
        FunDesc_sMxPseudoInverse.ParameterDescriptors.Add(PramDesc_sMxPseudoInverseMatrix)
        FunDesc_sMxIsSingular.Description = "Tells whether the inputted matrix is singular."
        FunDesc_sMxIsSingular.FunctionName = "sMxIsSingular"
        FunDesc_sMxIsSingular.ParameterDescriptors.Add(PramDesc_sMxIsSingularMatrix)
        FunDesc_sMxToString.Description = "Transforms the inputted matrix in one single string."
        FunDesc_sMxToString.FunctionName = "sMxToString"
        FunDesc_sMxToString.ParameterDescriptors.Add(PramDesc_sMxToStringMatrix)
        FunDesc_sMxOrderBy.Description = "Returns the matrix ordered by the selected row or column index."
        FunDesc_sMxOrderBy.FunctionName = "sMxOrderBy"
        FunDesc_sMxOrderBy.ParameterDescriptors.Add(PramDesc_sMxOrderByMatrix)
        FunDesc_sMxOrderBy.ParameterDescriptors.Add(PramDesc_sMxOrderByIndex)
        FunDesc_sMxOrderBy.ParameterDescriptors.Add(PramDesc_sMxOrderByByCol)
        FunDesc_sMxOrderBy.ParameterDescriptors.Add(PramDesc_sMxOrderByAscending)
        FunDesc_sMxHash.Description = "Returns a unique number that identifies the matrix."
        FunDesc_sMxHash.FunctionName = "sMxHash"
        FunDesc_sMxHash.ParameterDescriptors.Add(PramDesc_sMxHashMatrix)
        FunDesc_sRemainder.Description = "Returns the remainder of division."
        FunDesc_sRemainder.FunctionName = "sRemainder"
        FunDesc_sRemainder.ParameterDescriptors.Add(PramDesc_sRemainderdivisor)
        FunDesc_sRemainder.ParameterDescriptors.Add(PramDesc_sRemainderquotient)
        FunDesc_sErrorFunction.Description = "Returns the error function for the specified value."
        FunDesc_sErrorFunction.FunctionName = "sErrorFunction"
        FunDesc_sErrorFunction.ParameterDescriptors.Add(PramDesc_sErrorFunctionx)
        FunDesc_sComplementaryErrorFunction.Description = "Returns the complimentary error function for the specified value."
        FunDesc_sComplementaryErrorFunction.FunctionName = "sComplementaryErrorFunction"
        FunDesc_sComplementaryErrorFunction.ParameterDescriptors.Add(PramDesc_sComplementaryErrorFunctionx)
        FunDesc_sInverseErrorFunction.Description = "Returns the inverse of the error function for the specified value."
        FunDesc_sInverseErrorFunction.FunctionName = "sInverseErrorFunction"
        FunDesc_sInverseErrorFunction.ParameterDescriptors.Add(PramDesc_sInverseErrorFunctionx)
        FunDesc_sInverseComplementaryErrorFunction.Description = "Returns the inverse of the complimentary error function for the specified value."
        FunDesc_sInverseComplementaryErrorFunction.FunctionName = "sInverseComplementaryErrorFunction"
        FunDesc_sInverseComplementaryErrorFunction.ParameterDescriptors.Add(PramDesc_sInverseComplementaryErrorFunctionx)
        FunDesc_sGammaFunction.Description = "Returns the gamma function for the specified value."
        FunDesc_sGammaFunction.FunctionName = "sGammaFunction"
        FunDesc_sGammaFunction.ParameterDescriptors.Add(PramDesc_sGammaFunctionx)
        FunDesc_sGammaFunctionLn.Description = "Returns the natural logarithm of the gamma function for the specified value."
        FunDesc_sGammaFunctionLn.FunctionName = "sGammaFunctionLn"
        FunDesc_sGammaFunctionLn.ParameterDescriptors.Add(PramDesc_sGammaFunctionLnx)
        FunDesc_sBetaFunction.Description = "Returns the beta function for the specified value."
        FunDesc_sBetaFunction.FunctionName = "sBetaFunction"
        FunDesc_sBetaFunction.ParameterDescriptors.Add(PramDesc_sBetaFunctiona)
        FunDesc_sBetaFunction.ParameterDescriptors.Add(PramDesc_sBetaFunctionb)
        FunDesc_sIncompleteBetaFunction.Description = "Returns the incomplete beta function for the specified value."
        FunDesc_sIncompleteBetaFunction.FunctionName = "sIncompleteBetaFunction"
        FunDesc_sIncompleteBetaFunction.ParameterDescriptors.Add(PramDesc_sIncompleteBetaFunctiona)
        FunDesc_sIncompleteBetaFunction.ParameterDescriptors.Add(PramDesc_sIncompleteBetaFunctionb)
        FunDesc_sIncompleteBetaFunction.ParameterDescriptors.Add(PramDesc_sIncompleteBetaFunctionx)
        FunDesc_sIncompleteGamma.Description = "Returns the incomplete gamma function for the specified value."
        FunDesc_sIncompleteGamma.FunctionName = "sIncompleteGamma"
        FunDesc_sIncompleteGamma.ParameterDescriptors.Add(PramDesc_sIncompleteGammaa)
        FunDesc_sIncompleteGamma.ParameterDescriptors.Add(PramDesc_sIncompleteGammax)
        FunDesc_sGetSimulationDataSelectedSample.Description = "Returns the selected sample of the specified simulation number."
        FunDesc_sGetSimulationDataSelectedSample.FunctionName = "sGetSimulationDataSelectedSample"
        FunDesc_sGetSimulationDataSelectedSample.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedSampleSimNumber)
        FunDesc_sGetSimulationDataSelectedSample.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedSampleSampleNumber)
        FunDesc_sGetSimulationRange.Description = "Returns the simulation range address."
        FunDesc_sGetSimulationRange.FunctionName = "sGetSimulationRange"
        FunDesc_sGetSimulationRange.ParameterDescriptors.Add(PramDesc_sGetSimulationRangeSimNumber)
        FunDesc_sGetSimulationSheet.Description = "Returns the simulation sheet name."
        FunDesc_sGetSimulationSheet.FunctionName = "sGetSimulationSheet"
        FunDesc_sGetSimulationSheet.ParameterDescriptors.Add(PramDesc_sGetSimulationSheetSimNumber)
        FunDesc_sGetSimulationWorkbook.Description = "Returns the simulation workbook name."
        FunDesc_sGetSimulationWorkbook.FunctionName = "sGetSimulationWorkbook"
        FunDesc_sGetSimulationWorkbook.ParameterDescriptors.Add(PramDesc_sGetSimulationWorkbookSimNumber)
        FunDesc_sGetSimulationTime.Description = "Returns the time when the simulation was run."
        FunDesc_sGetSimulationTime.FunctionName = "sGetSimulationTime"
        FunDesc_sGetSimulationTime.ParameterDescriptors.Add(PramDesc_sGetSimulationTimeSimNumber)
        FunDesc_sGetSimulationElapsedTime.Description = "Returns the time spent to run the simulation."
        FunDesc_sGetSimulationElapsedTime.FunctionName = "sGetSimulationElapsedTime"
        FunDesc_sGetSimulationElapsedTime.ParameterDescriptors.Add(PramDesc_sGetSimulationElapsedTimeSimNumber)
        FunDesc_sGetSimulationDataSelectedElement.Description = "Returns the samples from selected element."
        FunDesc_sGetSimulationDataSelectedElement.FunctionName = "sGetSimulationDataSelectedElement"
        FunDesc_sGetSimulationDataSelectedElement.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedElementSimNumber)
        FunDesc_sGetSimulationDataSelectedElement.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedElementRowNumber)
        FunDesc_sGetSimulationDataSelectedElement.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedElementColNumber)
        FunDesc_sGetSimulationDataSelectedElement.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedElementFromSample)
        FunDesc_sGetSimulationDataSelectedElement.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedElementToSample)
        FunDesc_sGetSimulationDataFullSample.Description = "Returns the samples from all range elements. "
        FunDesc_sGetSimulationDataFullSample.FunctionName = "sGetSimulationDataFullSample"
        FunDesc_sGetSimulationDataFullSample.ParameterDescriptors.Add(PramDesc_sGetSimulationDataFullSampleSimNumber)
        FunDesc_sGetSimulationDataFullSample.ParameterDescriptors.Add(PramDesc_sGetSimulationDataFullSampleFromSample)
        FunDesc_sGetSimulationDataFullSample.ParameterDescriptors.Add(PramDesc_sGetSimulationDataFullSampleToSample)
        FunDesc_sGetSimulationDataSelectedRow.Description = "Returns the samples from selected row of simulation."
        FunDesc_sGetSimulationDataSelectedRow.FunctionName = "sGetSimulationDataSelectedRow"
        FunDesc_sGetSimulationDataSelectedRow.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedRowSimNumber)
        FunDesc_sGetSimulationDataSelectedRow.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedRowRowNumber)
        FunDesc_sGetSimulationDataSelectedRow.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedRowFromSample)
        FunDesc_sGetSimulationDataSelectedRow.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedRowToSample)
        FunDesc_sGetSimulationDataSelectedCol.Description = "Returns the samples from selected column of simulation."
        FunDesc_sGetSimulationDataSelectedCol.FunctionName = "sGetSimulationDataSelectedCol"
        FunDesc_sGetSimulationDataSelectedCol.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedColSimNumber)
        FunDesc_sGetSimulationDataSelectedCol.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedColColNumber)
        FunDesc_sGetSimulationDataSelectedCol.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedColFromSample)
        FunDesc_sGetSimulationDataSelectedCol.ParameterDescriptors.Add(PramDesc_sGetSimulationDataSelectedColToSample)
        FunDesc_sPDF_Uniform.Description = "Returns the probability density function of the continuos uniform distribution."
        FunDesc_sPDF_Uniform.FunctionName = "sPDF_Uniform"
        FunDesc_sPDF_Uniform.ParameterDescriptors.Add(PramDesc_sPDF_Uniformx)
        FunDesc_sCDF_Uniform.Description = "Returns the cumulative density function of the continuos uniform distribution."
        FunDesc_sCDF_Uniform.FunctionName = "sCDF_Uniform"
        FunDesc_sCDF_Uniform.ParameterDescriptors.Add(PramDesc_sCDF_Uniformx)
        FunDesc_sINV_Uniform.Description = "Returns the inverse cumulative distribution function of the continuos uniform distribution."
        FunDesc_sINV_Uniform.FunctionName = "sINV_Uniform"
        FunDesc_sINV_Uniform.ParameterDescriptors.Add(PramDesc_sINV_Uniformprobability)
        FunDesc_sRAND_Uniform.Description = "Returns a random sample of the continuos uniform distribution."
        FunDesc_sRAND_Uniform.FunctionName = "sRAND_Uniform"
        FunDesc_sRAND_Uniform_RanLuxFastest.Description = "Returns a random sample of the uniform distribution using the RANLUX FASTEST algorithm."
        FunDesc_sRAND_Uniform_RanLuxFastest.FunctionName = "sRAND_Uniform_RanLuxFastest"
        FunDesc_sRAND_Uniform_RanLuxFastest.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_RanLuxFastestSeed)
        FunDesc_sRAND_Uniform_RanLuxFastest.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_RanLuxFastestSequenceNumber)
        FunDesc_sRAND_Uniform_RanLuxBalanced.Description = "Returns a random sample of the uniform distribution using the RANLUX BALANCED algorithm."
        FunDesc_sRAND_Uniform_RanLuxBalanced.FunctionName = "sRAND_Uniform_RanLuxBalanced"
        FunDesc_sRAND_Uniform_RanLuxBalanced.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_RanLuxBalancedSeed)
        FunDesc_sRAND_Uniform_RanLuxBalanced.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_RanLuxBalancedSequenceNumber)
        FunDesc_sRAND_Uniform_RanLuxHighQuality.Description = "Returns a random sample of the uniform distribution using the RANLUX HIGH QUALITY algorithm."
        FunDesc_sRAND_Uniform_RanLuxHighQuality.FunctionName = "sRAND_Uniform_RanLuxHighQuality"
        FunDesc_sRAND_Uniform_RanLuxHighQuality.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_RanLuxHighQualitySeed)
        FunDesc_sRAND_Uniform_RanLuxHighQuality.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_RanLuxHighQualitySequenceNumber)
        FunDesc_sRAND_Uniform_GFSR.Description = "Returns a random sample of the uniform distribution using the Generalized Feedback Shift Register algorithm."
        FunDesc_sRAND_Uniform_GFSR.FunctionName = "sRAND_Uniform_GFSR"
        FunDesc_sRAND_Uniform_GFSR.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_GFSRSeed)
        FunDesc_sRAND_Uniform_GFSR.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_GFSRSequenceNumber)
        FunDesc_sRAND_Uniform_Correlated.Description = "Returns a vector of correlated uniform random numbers."
        FunDesc_sRAND_Uniform_Correlated.FunctionName = "sRAND_Uniform_Correlated"
        FunDesc_sRAND_Uniform_Correlated.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_CorrelatedCorrelationMatrix)
        FunDesc_sRAND_Uniform_Correlated.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_CorrelatedUncorrelatedUniformVector)
        FunDesc_sRAND_Uniform_MersenneTwister.Description = "Returns a random sample of the uniform distribution using the Mersenne Twister algorithm."
        FunDesc_sRAND_Uniform_MersenneTwister.FunctionName = "sRAND_Uniform_MersenneTwister"
        FunDesc_sRAND_Uniform_MersenneTwister.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_MersenneTwisterSeed)
        FunDesc_sRAND_Uniform_MersenneTwister.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_MersenneTwisterSequenceNumber)
        FunDesc_sRAND_Uniform_Antithetic.Description = "Returns a random sample of the uniform distribution using the anthitetic generation scheme."
        FunDesc_sRAND_Uniform_Antithetic.FunctionName = "sRAND_Uniform_Antithetic"
        FunDesc_sRAND_Uniform_Antithetic.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_AntitheticSampleDimension)
        FunDesc_sRAND_Uniform_Antithetic.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_AntitheticSeed)
        FunDesc_sRAND_Uniform_Antithetic.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_AntitheticSequenceNumber)
        FunDesc_sRAND_Uniform_FaureSequence.Description = "Returns a pseudo-random sample of the uniform distribution using the Faure sequence."
        FunDesc_sRAND_Uniform_FaureSequence.FunctionName = "sRAND_Uniform_FaureSequence"
        FunDesc_sRAND_Uniform_FaureSequence.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_FaureSequenceSampleDimension)
        FunDesc_sRAND_Uniform_FaureSequence.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_FaureSequenceMaximumNumberOfSamples)
        FunDesc_sRAND_Uniform_FaureSequence.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_FaureSequenceSequenceNumber)
        FunDesc_sRAND_Uniform_HaltonSequence.Description = "Returns a pseudo-random sample of the uniform distribution using the Halton sequence."
        FunDesc_sRAND_Uniform_HaltonSequence.FunctionName = "sRAND_Uniform_HaltonSequence"
        FunDesc_sRAND_Uniform_HaltonSequence.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_HaltonSequenceSampleDimension)
        FunDesc_sRAND_Uniform_HaltonSequence.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_HaltonSequenceMaximumNumberOfSamples)
        FunDesc_sRAND_Uniform_HaltonSequence.ParameterDescriptors.Add(PramDesc_sRAND_Uniform_HaltonSequenceSequenceNumber)
        FunDesc_sLOGLIK_Uniform.Description = "Returns the log likelihood that data was sampled from the uniform distribution."
        FunDesc_sLOGLIK_Uniform.FunctionName = "sLOGLIK_Uniform"
        FunDesc_sLOGLIK_Uniform.ParameterDescriptors.Add(PramDesc_sLOGLIK_Uniformdata)
        FunDesc_sPDF_StandardNormal.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_StandardNormal.FunctionName = "sPDF_StandardNormal"
        FunDesc_sPDF_StandardNormal.ParameterDescriptors.Add(PramDesc_sPDF_StandardNormalx)
        FunDesc_sCDF_StandardNormal.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_StandardNormal.FunctionName = "sCDF_StandardNormal"
        FunDesc_sCDF_StandardNormal.ParameterDescriptors.Add(PramDesc_sCDF_StandardNormalx)
        FunDesc_sINV_StandardNormal.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_StandardNormal.FunctionName = "sINV_StandardNormal"
        FunDesc_sINV_StandardNormal.ParameterDescriptors.Add(PramDesc_sINV_StandardNormalprobability)
        FunDesc_sRAND_StandardNormal.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_StandardNormal.FunctionName = "sRAND_StandardNormal"
        FunDesc_sRAND_StandardNormal.ParameterDescriptors.Add(PramDesc_sRAND_StandardNormalUniformRandom)
        FunDesc_sLOGLIK_StandardNormal.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_StandardNormal.FunctionName = "sLOGLIK_StandardNormal"
        FunDesc_sLOGLIK_StandardNormal.ParameterDescriptors.Add(PramDesc_sLOGLIK_StandardNormaldata)
        FunDesc_sPDF_Normal.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Normal.FunctionName = "sPDF_Normal"
        FunDesc_sPDF_Normal.ParameterDescriptors.Add(PramDesc_sPDF_Normalx)
        FunDesc_sPDF_Normal.ParameterDescriptors.Add(PramDesc_sPDF_Normalmean)
        FunDesc_sPDF_Normal.ParameterDescriptors.Add(PramDesc_sPDF_Normalstandard_dev)
        FunDesc_sCDF_Normal.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Normal.FunctionName = "sCDF_Normal"
        FunDesc_sCDF_Normal.ParameterDescriptors.Add(PramDesc_sCDF_Normalx)
        FunDesc_sCDF_Normal.ParameterDescriptors.Add(PramDesc_sCDF_Normalmean)
        FunDesc_sCDF_Normal.ParameterDescriptors.Add(PramDesc_sCDF_Normalstandard_dev)
        FunDesc_sINV_Normal.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Normal.FunctionName = "sINV_Normal"
        FunDesc_sINV_Normal.ParameterDescriptors.Add(PramDesc_sINV_Normalprobability)
        FunDesc_sINV_Normal.ParameterDescriptors.Add(PramDesc_sINV_Normalmean)
        FunDesc_sINV_Normal.ParameterDescriptors.Add(PramDesc_sINV_Normalstandard_dev)
        FunDesc_sRAND_Normal.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Normal.FunctionName = "sRAND_Normal"
        FunDesc_sRAND_Normal.ParameterDescriptors.Add(PramDesc_sRAND_Normalmean)
        FunDesc_sRAND_Normal.ParameterDescriptors.Add(PramDesc_sRAND_Normalstandard_dev)
        FunDesc_sRAND_Normal.ParameterDescriptors.Add(PramDesc_sRAND_NormalUniformRandom)
        FunDesc_sLOGLIK_Normal.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Normal.FunctionName = "sLOGLIK_Normal"
        FunDesc_sLOGLIK_Normal.ParameterDescriptors.Add(PramDesc_sLOGLIK_Normaldata)
        FunDesc_sLOGLIK_Normal.ParameterDescriptors.Add(PramDesc_sLOGLIK_Normalmean)
        FunDesc_sLOGLIK_Normal.ParameterDescriptors.Add(PramDesc_sLOGLIK_Normalstandard_dev)
        FunDesc_sFIT_Normal.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Normal.FunctionName = "sFIT_Normal"
        FunDesc_sFIT_Normal.ParameterDescriptors.Add(PramDesc_sFIT_Normaldata)
        FunDesc_sPDF_TStudent.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_TStudent.FunctionName = "sPDF_TStudent"
        FunDesc_sPDF_TStudent.ParameterDescriptors.Add(PramDesc_sPDF_TStudentx)
        FunDesc_sPDF_TStudent.ParameterDescriptors.Add(PramDesc_sPDF_TStudentdegrees_of_freedom)
        FunDesc_sCDF_TStudent.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_TStudent.FunctionName = "sCDF_TStudent"
        FunDesc_sCDF_TStudent.ParameterDescriptors.Add(PramDesc_sCDF_TStudentx)
        FunDesc_sCDF_TStudent.ParameterDescriptors.Add(PramDesc_sCDF_TStudentdegrees_of_freedom)
        FunDesc_sINV_TStudent.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_TStudent.FunctionName = "sINV_TStudent"
        FunDesc_sINV_TStudent.ParameterDescriptors.Add(PramDesc_sINV_TStudentprobability)
        FunDesc_sINV_TStudent.ParameterDescriptors.Add(PramDesc_sINV_TStudentdegrees_of_freedom)
        FunDesc_sRAND_TStudent.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_TStudent.FunctionName = "sRAND_TStudent"
        FunDesc_sRAND_TStudent.ParameterDescriptors.Add(PramDesc_sRAND_TStudentdegrees_of_freedom)
        FunDesc_sRAND_TStudent.ParameterDescriptors.Add(PramDesc_sRAND_TStudentUniformRandom)
        FunDesc_sLOGLIK_TStudent.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_TStudent.FunctionName = "sLOGLIK_TStudent"
        FunDesc_sLOGLIK_TStudent.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentdata)
        FunDesc_sLOGLIK_TStudent.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentdegrees_of_freedom)
        FunDesc_sFIT_TStudent.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_TStudent.FunctionName = "sFIT_TStudent"
        FunDesc_sFIT_TStudent.ParameterDescriptors.Add(PramDesc_sFIT_TStudentdata)
        FunDesc_sPDF_TStudentGeneralized.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_TStudentGeneralized.FunctionName = "sPDF_TStudentGeneralized"
        FunDesc_sPDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sPDF_TStudentGeneralizedx)
        FunDesc_sPDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sPDF_TStudentGeneralizedmean)
        FunDesc_sPDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sPDF_TStudentGeneralizedstandard_dev)
        FunDesc_sPDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sPDF_TStudentGeneralizeddegrees_of_freedom)
        FunDesc_sCDF_TStudentGeneralized.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_TStudentGeneralized.FunctionName = "sCDF_TStudentGeneralized"
        FunDesc_sCDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sCDF_TStudentGeneralizedx)
        FunDesc_sCDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sCDF_TStudentGeneralizedmean)
        FunDesc_sCDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sCDF_TStudentGeneralizedstandard_dev)
        FunDesc_sCDF_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sCDF_TStudentGeneralizeddegrees_of_freedom)
        FunDesc_sINV_TStudentGeneralized.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_TStudentGeneralized.FunctionName = "sINV_TStudentGeneralized"
        FunDesc_sINV_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sINV_TStudentGeneralizedprobability)
        FunDesc_sINV_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sINV_TStudentGeneralizedmean)
        FunDesc_sINV_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sINV_TStudentGeneralizedstandard_dev)
        FunDesc_sINV_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sINV_TStudentGeneralizeddegrees_of_freedom)
        FunDesc_sRAND_TStudentGeneralized.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_TStudentGeneralized.FunctionName = "sRAND_TStudentGeneralized"
        FunDesc_sRAND_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sRAND_TStudentGeneralizedmean)
        FunDesc_sRAND_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sRAND_TStudentGeneralizedstandard_dev)
        FunDesc_sRAND_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sRAND_TStudentGeneralizeddegrees_of_freedom)
        FunDesc_sRAND_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sRAND_TStudentGeneralizedUniformRandom)
        FunDesc_sLOGLIK_TStudentGeneralized.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_TStudentGeneralized.FunctionName = "sLOGLIK_TStudentGeneralized"
        FunDesc_sLOGLIK_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentGeneralizeddata)
        FunDesc_sLOGLIK_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentGeneralizedmean)
        FunDesc_sLOGLIK_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentGeneralizedstandard_dev)
        FunDesc_sLOGLIK_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentGeneralizeddegrees_of_freedom)
        FunDesc_sFIT_TStudentGeneralized.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_TStudentGeneralized.FunctionName = "sFIT_TStudentGeneralized"
        FunDesc_sFIT_TStudentGeneralized.ParameterDescriptors.Add(PramDesc_sFIT_TStudentGeneralizeddata)
        FunDesc_sPDF_TStudentStandardized.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_TStudentStandardized.FunctionName = "sPDF_TStudentStandardized"
        FunDesc_sPDF_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sPDF_TStudentStandardizedx)
        FunDesc_sPDF_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sPDF_TStudentStandardizeddegrees_of_freedom)
        FunDesc_sCDF_TStudentStandardized.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_TStudentStandardized.FunctionName = "sCDF_TStudentStandardized"
        FunDesc_sCDF_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sCDF_TStudentStandardizedx)
        FunDesc_sCDF_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sCDF_TStudentStandardizeddegrees_of_freedom)
        FunDesc_sINV_TStudentStandardized.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sINV_TStudentStandardized.FunctionName = "sINV_TStudentStandardized"
        FunDesc_sINV_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sINV_TStudentStandardizedprobability)
        FunDesc_sINV_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sINV_TStudentStandardizeddegrees_of_freedom)
        FunDesc_sRAND_TStudentStandardized.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_TStudentStandardized.FunctionName = "sRAND_TStudentStandardized"
        FunDesc_sRAND_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sRAND_TStudentStandardizeddegrees_of_freedom)
        FunDesc_sRAND_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sRAND_TStudentStandardizedUniformRandom)
        FunDesc_sLOGLIK_TStudentStandardized.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_TStudentStandardized.FunctionName = "sLOGLIK_TStudentStandardized"
        FunDesc_sLOGLIK_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentStandardizeddata)
        FunDesc_sLOGLIK_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sLOGLIK_TStudentStandardizeddegrees_of_freedom)
        FunDesc_sFIT_TStudentStandardized.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_TStudentStandardized.FunctionName = "sFIT_TStudentStandardized"
        FunDesc_sFIT_TStudentStandardized.ParameterDescriptors.Add(PramDesc_sFIT_TStudentStandardizeddata)
        FunDesc_sPDF_Cauchy.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Cauchy.FunctionName = "sPDF_Cauchy"
        FunDesc_sPDF_Cauchy.ParameterDescriptors.Add(PramDesc_sPDF_Cauchyx)
        FunDesc_sPDF_Cauchy.ParameterDescriptors.Add(PramDesc_sPDF_Cauchylocation)
        FunDesc_sPDF_Cauchy.ParameterDescriptors.Add(PramDesc_sPDF_Cauchyscale)
        FunDesc_sCDF_Cauchy.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Cauchy.FunctionName = "sCDF_Cauchy"
        FunDesc_sCDF_Cauchy.ParameterDescriptors.Add(PramDesc_sCDF_Cauchyx)
        FunDesc_sCDF_Cauchy.ParameterDescriptors.Add(PramDesc_sCDF_Cauchylocation)
        FunDesc_sCDF_Cauchy.ParameterDescriptors.Add(PramDesc_sCDF_Cauchyscale)
        FunDesc_sINV_Cauchy.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Cauchy.FunctionName = "sINV_Cauchy"
        FunDesc_sINV_Cauchy.ParameterDescriptors.Add(PramDesc_sINV_Cauchyprobability)
        FunDesc_sINV_Cauchy.ParameterDescriptors.Add(PramDesc_sINV_Cauchylocation)
        FunDesc_sINV_Cauchy.ParameterDescriptors.Add(PramDesc_sINV_Cauchyscale)
        FunDesc_sRAND_Cauchy.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Cauchy.FunctionName = "sRAND_Cauchy"
        FunDesc_sRAND_Cauchy.ParameterDescriptors.Add(PramDesc_sRAND_Cauchylocation)
        FunDesc_sRAND_Cauchy.ParameterDescriptors.Add(PramDesc_sRAND_Cauchyscale)
        FunDesc_sRAND_Cauchy.ParameterDescriptors.Add(PramDesc_sRAND_CauchyUniformRandom)
        FunDesc_sLOGLIK_Cauchy.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Cauchy.FunctionName = "sLOGLIK_Cauchy"
        FunDesc_sLOGLIK_Cauchy.ParameterDescriptors.Add(PramDesc_sLOGLIK_Cauchydata)
        FunDesc_sLOGLIK_Cauchy.ParameterDescriptors.Add(PramDesc_sLOGLIK_Cauchylocation)
        FunDesc_sLOGLIK_Cauchy.ParameterDescriptors.Add(PramDesc_sLOGLIK_Cauchyscale)
        FunDesc_sFIT_Cauchy.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Cauchy.FunctionName = "sFIT_Cauchy"
        FunDesc_sFIT_Cauchy.ParameterDescriptors.Add(PramDesc_sFIT_Cauchydata)
        FunDesc_sPDF_Triangular.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Triangular.FunctionName = "sPDF_Triangular"
        FunDesc_sPDF_Triangular.ParameterDescriptors.Add(PramDesc_sPDF_Triangularx)
        FunDesc_sPDF_Triangular.ParameterDescriptors.Add(PramDesc_sPDF_Triangularminimum)
        FunDesc_sPDF_Triangular.ParameterDescriptors.Add(PramDesc_sPDF_Triangularmode)
        FunDesc_sPDF_Triangular.ParameterDescriptors.Add(PramDesc_sPDF_Triangularmaximum)
        FunDesc_sCDF_Triangular.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Triangular.FunctionName = "sCDF_Triangular"
        FunDesc_sCDF_Triangular.ParameterDescriptors.Add(PramDesc_sCDF_Triangularx)
        FunDesc_sCDF_Triangular.ParameterDescriptors.Add(PramDesc_sCDF_Triangularminimum)
        FunDesc_sCDF_Triangular.ParameterDescriptors.Add(PramDesc_sCDF_Triangularmode)
        FunDesc_sCDF_Triangular.ParameterDescriptors.Add(PramDesc_sCDF_Triangularmaximum)
        FunDesc_sINV_Triangular.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Triangular.FunctionName = "sINV_Triangular"
        FunDesc_sINV_Triangular.ParameterDescriptors.Add(PramDesc_sINV_Triangularprobability)
        FunDesc_sINV_Triangular.ParameterDescriptors.Add(PramDesc_sINV_Triangularminimum)
        FunDesc_sINV_Triangular.ParameterDescriptors.Add(PramDesc_sINV_Triangularmode)
        FunDesc_sINV_Triangular.ParameterDescriptors.Add(PramDesc_sINV_Triangularmaximum)
        FunDesc_sRAND_Triangular.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Triangular.FunctionName = "sRAND_Triangular"
        FunDesc_sRAND_Triangular.ParameterDescriptors.Add(PramDesc_sRAND_Triangularminimum)
        FunDesc_sRAND_Triangular.ParameterDescriptors.Add(PramDesc_sRAND_Triangularmode)
        FunDesc_sRAND_Triangular.ParameterDescriptors.Add(PramDesc_sRAND_Triangularmaximum)
        FunDesc_sRAND_Triangular.ParameterDescriptors.Add(PramDesc_sRAND_TriangularUniformRandom)
        FunDesc_sLOGLIK_Triangular.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Triangular.FunctionName = "sLOGLIK_Triangular"
        FunDesc_sLOGLIK_Triangular.ParameterDescriptors.Add(PramDesc_sLOGLIK_Triangulardata)
        FunDesc_sLOGLIK_Triangular.ParameterDescriptors.Add(PramDesc_sLOGLIK_Triangularminimum)
        FunDesc_sLOGLIK_Triangular.ParameterDescriptors.Add(PramDesc_sLOGLIK_Triangularmode)
        FunDesc_sLOGLIK_Triangular.ParameterDescriptors.Add(PramDesc_sLOGLIK_Triangularmaximum)
        FunDesc_sFIT_Triangular.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Triangular.FunctionName = "sFIT_Triangular"
        FunDesc_sFIT_Triangular.ParameterDescriptors.Add(PramDesc_sFIT_Triangulardata)
        FunDesc_sPDF_Lognormal.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Lognormal.FunctionName = "sPDF_Lognormal"
        FunDesc_sPDF_Lognormal.ParameterDescriptors.Add(PramDesc_sPDF_Lognormalx)
        FunDesc_sPDF_Lognormal.ParameterDescriptors.Add(PramDesc_sPDF_Lognormalmean_log)
        FunDesc_sPDF_Lognormal.ParameterDescriptors.Add(PramDesc_sPDF_Lognormalstandard_dev_log)
        FunDesc_sCDF_Lognormal.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Lognormal.FunctionName = "sCDF_Lognormal"
        FunDesc_sCDF_Lognormal.ParameterDescriptors.Add(PramDesc_sCDF_Lognormalx)
        FunDesc_sCDF_Lognormal.ParameterDescriptors.Add(PramDesc_sCDF_Lognormalmean_log)
        FunDesc_sCDF_Lognormal.ParameterDescriptors.Add(PramDesc_sCDF_Lognormalstandard_dev_log)
        FunDesc_sINV_Lognormal.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Lognormal.FunctionName = "sINV_Lognormal"
        FunDesc_sINV_Lognormal.ParameterDescriptors.Add(PramDesc_sINV_Lognormalprobability)
        FunDesc_sINV_Lognormal.ParameterDescriptors.Add(PramDesc_sINV_Lognormalmean_log)
        FunDesc_sINV_Lognormal.ParameterDescriptors.Add(PramDesc_sINV_Lognormalstandard_dev_log)
        FunDesc_sRAND_Lognormal.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Lognormal.FunctionName = "sRAND_Lognormal"
        FunDesc_sRAND_Lognormal.ParameterDescriptors.Add(PramDesc_sRAND_Lognormalmean_log)
        FunDesc_sRAND_Lognormal.ParameterDescriptors.Add(PramDesc_sRAND_Lognormalstandard_dev_log)
        FunDesc_sRAND_Lognormal.ParameterDescriptors.Add(PramDesc_sRAND_LognormalUniformRandom)
        FunDesc_sLOGLIK_Lognormal.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Lognormal.FunctionName = "sLOGLIK_Lognormal"
        FunDesc_sLOGLIK_Lognormal.ParameterDescriptors.Add(PramDesc_sLOGLIK_Lognormaldata)
        FunDesc_sLOGLIK_Lognormal.ParameterDescriptors.Add(PramDesc_sLOGLIK_Lognormalmean_log)
        FunDesc_sLOGLIK_Lognormal.ParameterDescriptors.Add(PramDesc_sLOGLIK_Lognormalstandard_dev_log)
        FunDesc_sFIT_Lognormal.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Lognormal.FunctionName = "sFIT_Lognormal"
        FunDesc_sFIT_Lognormal.ParameterDescriptors.Add(PramDesc_sFIT_Lognormaldata)
        FunDesc_sPDF_Gumbel.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Gumbel.FunctionName = "sPDF_Gumbel"
        FunDesc_sPDF_Gumbel.ParameterDescriptors.Add(PramDesc_sPDF_Gumbelx)
        FunDesc_sPDF_Gumbel.ParameterDescriptors.Add(PramDesc_sPDF_Gumbellocation)
        FunDesc_sPDF_Gumbel.ParameterDescriptors.Add(PramDesc_sPDF_Gumbelscale)
        FunDesc_sCDF_Gumbel.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Gumbel.FunctionName = "sCDF_Gumbel"
        FunDesc_sCDF_Gumbel.ParameterDescriptors.Add(PramDesc_sCDF_Gumbelx)
        FunDesc_sCDF_Gumbel.ParameterDescriptors.Add(PramDesc_sCDF_Gumbellocation)
        FunDesc_sCDF_Gumbel.ParameterDescriptors.Add(PramDesc_sCDF_Gumbelscale)
        FunDesc_sINV_Gumbel.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Gumbel.FunctionName = "sINV_Gumbel"
        FunDesc_sINV_Gumbel.ParameterDescriptors.Add(PramDesc_sINV_Gumbelprobability)
        FunDesc_sINV_Gumbel.ParameterDescriptors.Add(PramDesc_sINV_Gumbellocation)
        FunDesc_sINV_Gumbel.ParameterDescriptors.Add(PramDesc_sINV_Gumbelscale)
        FunDesc_sRAND_Gumbel.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Gumbel.FunctionName = "sRAND_Gumbel"
        FunDesc_sRAND_Gumbel.ParameterDescriptors.Add(PramDesc_sRAND_Gumbellocation)
        FunDesc_sRAND_Gumbel.ParameterDescriptors.Add(PramDesc_sRAND_Gumbelscale)
        FunDesc_sRAND_Gumbel.ParameterDescriptors.Add(PramDesc_sRAND_GumbelUniformRandom)
        FunDesc_sLOGLIK_Gumbel.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Gumbel.FunctionName = "sLOGLIK_Gumbel"
        FunDesc_sLOGLIK_Gumbel.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gumbeldata)
        FunDesc_sLOGLIK_Gumbel.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gumbellocation)
        FunDesc_sLOGLIK_Gumbel.ParameterDescriptors.Add(PramDesc_sLOGLIK_Gumbelscale)
        FunDesc_sFIT_Gumbel.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Gumbel.FunctionName = "sFIT_Gumbel"
        FunDesc_sFIT_Gumbel.ParameterDescriptors.Add(PramDesc_sFIT_Gumbeldata)
        FunDesc_sPDF_Beta.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Beta.FunctionName = "sPDF_Beta"
        FunDesc_sPDF_Beta.ParameterDescriptors.Add(PramDesc_sPDF_Betax)
        FunDesc_sPDF_Beta.ParameterDescriptors.Add(PramDesc_sPDF_Betaalpha)
        FunDesc_sPDF_Beta.ParameterDescriptors.Add(PramDesc_sPDF_Betabeta)
        FunDesc_sCDF_Beta.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Beta.FunctionName = "sCDF_Beta"
        FunDesc_sCDF_Beta.ParameterDescriptors.Add(PramDesc_sCDF_Betax)
        FunDesc_sCDF_Beta.ParameterDescriptors.Add(PramDesc_sCDF_Betaalpha)
        FunDesc_sCDF_Beta.ParameterDescriptors.Add(PramDesc_sCDF_Betabeta)
        FunDesc_sINV_Beta.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Beta.FunctionName = "sINV_Beta"
        FunDesc_sINV_Beta.ParameterDescriptors.Add(PramDesc_sINV_Betaprobability)
        FunDesc_sINV_Beta.ParameterDescriptors.Add(PramDesc_sINV_Betaalpha)
        FunDesc_sINV_Beta.ParameterDescriptors.Add(PramDesc_sINV_Betabeta)
        FunDesc_sRAND_Beta.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Beta.FunctionName = "sRAND_Beta"
        FunDesc_sRAND_Beta.ParameterDescriptors.Add(PramDesc_sRAND_Betaalpha)
        FunDesc_sRAND_Beta.ParameterDescriptors.Add(PramDesc_sRAND_Betabeta)
        FunDesc_sRAND_Beta.ParameterDescriptors.Add(PramDesc_sRAND_BetaUniformRandom)
        FunDesc_sLOGLIK_Beta.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Beta.FunctionName = "sLOGLIK_Beta"
        FunDesc_sLOGLIK_Beta.ParameterDescriptors.Add(PramDesc_sLOGLIK_Betadata)
        FunDesc_sLOGLIK_Beta.ParameterDescriptors.Add(PramDesc_sLOGLIK_Betaalpha)
        FunDesc_sLOGLIK_Beta.ParameterDescriptors.Add(PramDesc_sLOGLIK_Betabeta)
        FunDesc_sFIT_Beta.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Beta.FunctionName = "sFIT_Beta"
        FunDesc_sFIT_Beta.ParameterDescriptors.Add(PramDesc_sFIT_Betadata)
        FunDesc_sPDF_Pert.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Pert.FunctionName = "sPDF_Pert"
        FunDesc_sPDF_Pert.ParameterDescriptors.Add(PramDesc_sPDF_Pertx)
        FunDesc_sPDF_Pert.ParameterDescriptors.Add(PramDesc_sPDF_Pertminimum)
        FunDesc_sPDF_Pert.ParameterDescriptors.Add(PramDesc_sPDF_Pertmost_likely)
        FunDesc_sPDF_Pert.ParameterDescriptors.Add(PramDesc_sPDF_Pertmaximum)
        FunDesc_sPDF_Pert.ParameterDescriptors.Add(PramDesc_sPDF_Pertlambda)
        FunDesc_sCDF_Pert.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Pert.FunctionName = "sCDF_Pert"
        FunDesc_sCDF_Pert.ParameterDescriptors.Add(PramDesc_sCDF_Pertx)
        FunDesc_sCDF_Pert.ParameterDescriptors.Add(PramDesc_sCDF_Pertminimum)
        FunDesc_sCDF_Pert.ParameterDescriptors.Add(PramDesc_sCDF_Pertmost_likely)
        FunDesc_sCDF_Pert.ParameterDescriptors.Add(PramDesc_sCDF_Pertmaximum)
        FunDesc_sCDF_Pert.ParameterDescriptors.Add(PramDesc_sCDF_Pertlambda)
        FunDesc_sINV_Pert.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Pert.FunctionName = "sINV_Pert"
        FunDesc_sINV_Pert.ParameterDescriptors.Add(PramDesc_sINV_Pertprobability)
        FunDesc_sINV_Pert.ParameterDescriptors.Add(PramDesc_sINV_Pertminimum)
        FunDesc_sINV_Pert.ParameterDescriptors.Add(PramDesc_sINV_Pertmost_likely)
        FunDesc_sINV_Pert.ParameterDescriptors.Add(PramDesc_sINV_Pertmaximum)
        FunDesc_sINV_Pert.ParameterDescriptors.Add(PramDesc_sINV_Pertlambda)
        FunDesc_sRAND_Pert.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Pert.FunctionName = "sRAND_Pert"
        FunDesc_sRAND_Pert.ParameterDescriptors.Add(PramDesc_sRAND_Pertminimum)
        FunDesc_sRAND_Pert.ParameterDescriptors.Add(PramDesc_sRAND_Pertmost_likely)
        FunDesc_sRAND_Pert.ParameterDescriptors.Add(PramDesc_sRAND_Pertmaximum)
        FunDesc_sRAND_Pert.ParameterDescriptors.Add(PramDesc_sRAND_Pertlambda)
        FunDesc_sRAND_Pert.ParameterDescriptors.Add(PramDesc_sRAND_PertUniformRandom)
        FunDesc_sLOGLIK_Pert.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Pert.FunctionName = "sLOGLIK_Pert"
        FunDesc_sLOGLIK_Pert.ParameterDescriptors.Add(PramDesc_sLOGLIK_Pertdata)
        FunDesc_sLOGLIK_Pert.ParameterDescriptors.Add(PramDesc_sLOGLIK_Pertminimum)
        FunDesc_sLOGLIK_Pert.ParameterDescriptors.Add(PramDesc_sLOGLIK_Pertmost_likely)
        FunDesc_sLOGLIK_Pert.ParameterDescriptors.Add(PramDesc_sLOGLIK_Pertmaximum)
        FunDesc_sFIT_Pert.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Pert.FunctionName = "sFIT_Pert"
        FunDesc_sFIT_Pert.ParameterDescriptors.Add(PramDesc_sFIT_Pertdata)
        FunDesc_sPDF_KernelNormal.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_KernelNormal.FunctionName = "sPDF_KernelNormal"
        FunDesc_sPDF_KernelNormal.ParameterDescriptors.Add(PramDesc_sPDF_KernelNormalx)
        FunDesc_sPDF_KernelNormal.ParameterDescriptors.Add(PramDesc_sPDF_KernelNormaldata)
        FunDesc_sCDF_KernelNormal.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_KernelNormal.FunctionName = "sCDF_KernelNormal"
        FunDesc_sCDF_KernelNormal.ParameterDescriptors.Add(PramDesc_sCDF_KernelNormalx)
        FunDesc_sCDF_KernelNormal.ParameterDescriptors.Add(PramDesc_sCDF_KernelNormaldata)
        FunDesc_sINV_KernelNormal.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_KernelNormal.FunctionName = "sINV_KernelNormal"
        FunDesc_sINV_KernelNormal.ParameterDescriptors.Add(PramDesc_sINV_KernelNormalprobability)
        FunDesc_sINV_KernelNormal.ParameterDescriptors.Add(PramDesc_sINV_KernelNormaldata)
        FunDesc_sRAND_KernelNormal.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_KernelNormal.FunctionName = "sRAND_KernelNormal"
        FunDesc_sRAND_KernelNormal.ParameterDescriptors.Add(PramDesc_sRAND_KernelNormaldata)
        FunDesc_sRAND_KernelNormal.ParameterDescriptors.Add(PramDesc_sRAND_KernelNormalUniformRandom)
        FunDesc_sLOGLIK_KernelNormal.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_KernelNormal.FunctionName = "sLOGLIK_KernelNormal"
        FunDesc_sLOGLIK_KernelNormal.ParameterDescriptors.Add(PramDesc_sLOGLIK_KernelNormaldata)
        FunDesc_sPDF_PiecewiseLinear.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_PiecewiseLinear.FunctionName = "sPDF_PiecewiseLinear"
        FunDesc_sPDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sPDF_PiecewiseLinearx)
        FunDesc_sPDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sPDF_PiecewiseLinearminimum)
        FunDesc_sPDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sPDF_PiecewiseLinearmaximum)
        FunDesc_sPDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sPDF_PiecewiseLinearIntermediaryValues)
        FunDesc_sPDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sPDF_PiecewiseLinearCDF_IntermediaryValues)
        FunDesc_sCDF_PiecewiseLinear.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_PiecewiseLinear.FunctionName = "sCDF_PiecewiseLinear"
        FunDesc_sCDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sCDF_PiecewiseLinearx)
        FunDesc_sCDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sCDF_PiecewiseLinearminimum)
        FunDesc_sCDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sCDF_PiecewiseLinearmaximum)
        FunDesc_sCDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sCDF_PiecewiseLinearIntermediaryValues)
        FunDesc_sCDF_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sCDF_PiecewiseLinearCDF_IntermediaryValues)
        FunDesc_sINV_PiecewiseLinear.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_PiecewiseLinear.FunctionName = "sINV_PiecewiseLinear"
        FunDesc_sINV_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sINV_PiecewiseLinearprobability)
        FunDesc_sINV_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sINV_PiecewiseLinearminimum)
        FunDesc_sINV_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sINV_PiecewiseLinearmaximum)
        FunDesc_sINV_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sINV_PiecewiseLinearIntermediaryValues)
        FunDesc_sINV_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sINV_PiecewiseLinearCDF_IntermediaryValues)
        FunDesc_sRAND_PiecewiseLinear.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_PiecewiseLinear.FunctionName = "sRAND_PiecewiseLinear"
        FunDesc_sRAND_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sRAND_PiecewiseLinearminimum)
        FunDesc_sRAND_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sRAND_PiecewiseLinearmaximum)
        FunDesc_sRAND_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sRAND_PiecewiseLinearIntermediaryValues)
        FunDesc_sRAND_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sRAND_PiecewiseLinearCDF_IntermediaryValues)
        FunDesc_sRAND_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sRAND_PiecewiseLinearUniformRandom)
        FunDesc_sLOGLIK_PiecewiseLinear.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_PiecewiseLinear.FunctionName = "sLOGLIK_PiecewiseLinear"
        FunDesc_sLOGLIK_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sLOGLIK_PiecewiseLineardata)
        FunDesc_sLOGLIK_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sLOGLIK_PiecewiseLinearminimum)
        FunDesc_sLOGLIK_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sLOGLIK_PiecewiseLinearmaximum)
        FunDesc_sLOGLIK_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sLOGLIK_PiecewiseLinearIntermediaryValues)
        FunDesc_sLOGLIK_PiecewiseLinear.ParameterDescriptors.Add(PramDesc_sLOGLIK_PiecewiseLinearCDF_IntermediaryValues)
        FunDesc_sPDF_Pareto.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_Pareto.FunctionName = "sPDF_Pareto"
        FunDesc_sPDF_Pareto.ParameterDescriptors.Add(PramDesc_sPDF_Paretox)
        FunDesc_sPDF_Pareto.ParameterDescriptors.Add(PramDesc_sPDF_Paretoshape)
        FunDesc_sPDF_Pareto.ParameterDescriptors.Add(PramDesc_sPDF_Paretoscale)
        FunDesc_sCDF_Pareto.Description = "Returns the cumulative density function of the distribution."
        FunDesc_sCDF_Pareto.FunctionName = "sCDF_Pareto"
        FunDesc_sCDF_Pareto.ParameterDescriptors.Add(PramDesc_sCDF_Paretox)
        FunDesc_sCDF_Pareto.ParameterDescriptors.Add(PramDesc_sCDF_Paretoshape)
        FunDesc_sCDF_Pareto.ParameterDescriptors.Add(PramDesc_sCDF_Paretoscale)
        FunDesc_sINV_Pareto.Description = "Returns the  inverse cumulative density function of the distribution."
        FunDesc_sINV_Pareto.FunctionName = "sINV_Pareto"
        FunDesc_sINV_Pareto.ParameterDescriptors.Add(PramDesc_sINV_Paretoprobability)
        FunDesc_sINV_Pareto.ParameterDescriptors.Add(PramDesc_sINV_Paretoshape)
        FunDesc_sINV_Pareto.ParameterDescriptors.Add(PramDesc_sINV_Paretoscale)
        FunDesc_sRAND_Pareto.Description = "Returns a random sample of the distribution."
        FunDesc_sRAND_Pareto.FunctionName = "sRAND_Pareto"
        FunDesc_sRAND_Pareto.ParameterDescriptors.Add(PramDesc_sRAND_Paretoshape)
        FunDesc_sRAND_Pareto.ParameterDescriptors.Add(PramDesc_sRAND_Paretoscale)
        FunDesc_sRAND_Pareto.ParameterDescriptors.Add(PramDesc_sRAND_ParetoUniformRandom)
        FunDesc_sLOGLIK_Pareto.Description = "Returns the log likelihood that data was sampled from the distribution."
        FunDesc_sLOGLIK_Pareto.FunctionName = "sLOGLIK_Pareto"
        FunDesc_sLOGLIK_Pareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paretodata)
        FunDesc_sLOGLIK_Pareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paretoshape)
        FunDesc_sLOGLIK_Pareto.ParameterDescriptors.Add(PramDesc_sLOGLIK_Paretoscale)
        FunDesc_sFIT_Pareto.Description = "Returns the parameters of the distribution in the order they appear in related functions."
        FunDesc_sFIT_Pareto.FunctionName = "sFIT_Pareto"
        FunDesc_sFIT_Pareto.ParameterDescriptors.Add(PramDesc_sFIT_Paretodata)
        FunDesc_sPDF_GeneralizedPareto.Description = "Returns the probability density function of the distribution."
        FunDesc_sPDF_GeneralizedPareto.FunctionName = "sPDF_GeneralizedPareto"
        FunDesc_sPDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sPDF_GeneralizedParetox)
        FunDesc_sPDF_GeneralizedPareto.ParameterDescriptors.Add(PramDesc_sPDF_GeneralizedParetoshape)
    End Sub
End Class
