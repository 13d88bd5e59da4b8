' Declares, as fields of the XLL module, the descriptor objects that Add-in Express uses to
' register worksheet functions with Excel. Each function has one ADXExcelFunctionDescriptor, and
' each of its arguments has one ADXExcelParameterDescriptor. A parameter field repeats its
' function field's suffix and then appends the argument name, which is how the two are tied
' together. None of the declarations has an initializer, so every field is Nothing until code
' assigns it. WithEvents lets handlers elsewhere in the class bind to these objects through
' Handles clauses.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Statistics "
    ''' <summary>
    ''' Groups from here down to the compound-returns group follow a fixed shape: one function
    ''' descriptor followed by two parameter descriptors, a Matrix field and then a ByCol field.
    ''' </summary>
    Friend WithEvents FunDesc_sMxVariancePopulation As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxVariancePopulationMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxVariancePopulationByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxStandardDeviation As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxStandardDeviationMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxStandardDeviationByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxVariance As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxVarianceMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxVarianceByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxSkewness As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxSkewnessMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSkewnessByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxSkewnessPopulation As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxSkewnessPopulationMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSkewnessPopulationByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxKurtosis As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxKurtosisMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxKurtosisByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxKurtosisPopulation As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxKurtosisPopulationMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxKurtosisPopulationByCol As ADXExcelParameterDescriptor

    ''' <summary>
    ''' These four groups (GetChange, PercentageChange, ReturnsSimple and ExponentialGrowthRate)
    ''' keep the same Matrix plus ByCol pairing as the groups above them.
    ''' </summary>
    Friend WithEvents FunDesc_sMxGetChange As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetChangeMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetChangeByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxPercentageChange As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxPercentageChangeMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxPercentageChangeByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxReturnsSimple As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxReturnsSimpleMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReturnsSimpleByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxExponentialGrowthRate As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxExponentialGrowthRateMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxExponentialGrowthRateByCol As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxReturnsCompound As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxReturnsCompoundMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReturnsCompoundByCol As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The argument count starts to vary here. This group and the two after it each have a single
    ''' parameter descriptor, and each parameter field's suffix names that function's lone argument.
    ''' </summary>
    Friend WithEvents FunDesc_sMxCorrelationToPositiveDefinite As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxCorrelationToPositiveDefiniteCorrelationMatrix As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxDecompositionCholesky As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDecompositionCholeskyMatrix As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxDiagonalize As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDiagonalizeVector As ADXExcelParameterDescriptor

    ''' <summary>
    ''' GetDiagonal breaks the single-argument run. It pairs a Matrix parameter with a ColVector
    ''' parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sMxGetDiagonal As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetDiagonalMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetDiagonalColVector As ADXExcelParameterDescriptor

    ''' <summary>
    ''' The PseudoInverse, IsSingular and ToString groups each take only a Matrix parameter
    ''' descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sMxPseudoInverse As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxPseudoInverseMatrix As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxIsSingular As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxIsSingularMatrix As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxToString As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxToStringMatrix As ADXExcelParameterDescriptor

    ''' <summary>
    ''' OrderBy is the widest group in this region, with four parameter descriptors: Matrix, Index,
    ''' ByCol and Ascending.
    ''' </summary>
    Friend WithEvents FunDesc_sMxOrderBy As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxOrderByMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxOrderByIndex As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxOrderByByCol As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxOrderByAscending As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sMxHash As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxHashMatrix As ADXExcelParameterDescriptor

    ''' <summary>
    ''' This group's names lack the Mx infix, and its parameter suffixes start with a lowercase
    ''' letter. Any code that looks these fields up by name has to use them exactly as spelled.
    ''' </summary>
    Friend WithEvents FunDesc_sRemainder As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRemainderdivisor As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sRemainderquotient As ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sErrorFunction As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sErrorFunctionx As ADXExcelParameterDescriptor

    ''' <summary>
    ''' Unlike every other group here, this function descriptor has no parameter descriptor field
    ''' declared after it in this region.
    ''' </summary>
    Friend WithEvents FunDesc_sComplementaryErrorFunction As ADXExcelFunctionDescriptor
#End Region
End Class
