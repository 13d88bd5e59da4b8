#Region "XLL Add-in code"

#Region " Add-in declarations "

Imports System.Runtime.InteropServices

Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Interop.Excel

Imports Extreme.Numerics
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Calculus
Imports Microsoft
Imports SAFE.CashFlowsFunctions
Imports SAFE.TermStructuresFunctions
Imports SAFE.YieldCurvesFunctions

#End Region

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Worksheet Functions Definition"

#Region "ADXExcelParameterDescriptor"
    ''' <summary>
    ''' WithEvents lets methods in this partial class attach to these descriptors with Handles
    ''' clauses, so renaming a field breaks any such clause that names it.
    ''' </summary>
    Friend WithEvents SAFE_Actuarial, SAFE_Econometrics, SAFE_Financial, SAFE_General, SAFE_Simulation As ADXExcelFunctionCategory
    ''' <summary>
    ''' The six function descriptors here share one type because each trailing underscore continues
    ''' a single declaration, so the As clause on the next line applies to every name; with the
    ''' Brent and Nelder-Mead fields further down, eight function descriptors are declared in all.
    ''' None has an initializer, so each holds Nothing until assigned. Because these are WithEvents
    ''' fields, assigning a new object moves any Handles-bound handler from the old object to the
    ''' new one.
    ''' </summary>
    Friend WithEvents FunDesc_sGetColorPalette, FunDesc_sGetColorPalettesNames, FunDesc_sIndirectFunctionCall, FunDesc_sOptimizationUnivariate_GoldenSection, _
        FunDesc_sOptimization_LinearProgramming, FunDesc_sTimeSeries_CategoricalToNumerical As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This one statement mixes parameters of several functions: three for the color palette
    ''' function, one for the palette-names function, fxname, x and arg1 to arg20 for the indirect
    ''' call, seven for linear programming, and one for the categorical conversion. It also holds
    ''' the golden-section fxname, Minimum, lowerBound, upperBound and only arg1 to arg7. The
    ''' numbered names run in text order (arg1, arg10 to arg19, arg2, arg20, arg3 and so on), so a
    ''' skipped number is easy to miss; counting them is more reliable than scanning.
    ''' </summary>
    Friend WithEvents PramDesc_sGetColorPaletteNumberOfColors, PramDesc_sGetColorPalettePaletteName, PramDesc_sGetColorPaletteSequenceOrQualitativeOrDivergent, _
        PramDesc_sGetColorPalettesNamesSequenceOrQualitativeOrDivergent, PramDesc_sIndirectFunctionCallarg1, PramDesc_sIndirectFunctionCallarg10, _
        PramDesc_sIndirectFunctionCallarg11, PramDesc_sIndirectFunctionCallarg12, PramDesc_sIndirectFunctionCallarg13, PramDesc_sIndirectFunctionCallarg14, _
        PramDesc_sIndirectFunctionCallarg15, PramDesc_sIndirectFunctionCallarg16, PramDesc_sIndirectFunctionCallarg17, PramDesc_sIndirectFunctionCallarg18, _
        PramDesc_sIndirectFunctionCallarg19, PramDesc_sIndirectFunctionCallarg2, PramDesc_sIndirectFunctionCallarg20, PramDesc_sIndirectFunctionCallarg3, _
        PramDesc_sIndirectFunctionCallarg4, PramDesc_sIndirectFunctionCallarg5, PramDesc_sIndirectFunctionCallarg6, PramDesc_sIndirectFunctionCallarg7, _
        PramDesc_sIndirectFunctionCallarg8, PramDesc_sIndirectFunctionCallarg9, PramDesc_sIndirectFunctionCallfxname, PramDesc_sIndirectFunctionCallx, _
        PramDesc_sOptimizationUnivariate_GoldenSectionMinimum, PramDesc_sOptimizationUnivariate_GoldenSectionarg1, _
        PramDesc_sOptimizationUnivariate_GoldenSectionarg2, PramDesc_sOptimizationUnivariate_GoldenSectionarg3, _
        PramDesc_sOptimizationUnivariate_GoldenSectionarg4, PramDesc_sOptimizationUnivariate_GoldenSectionarg5, _
        PramDesc_sOptimizationUnivariate_GoldenSectionarg6, PramDesc_sOptimizationUnivariate_GoldenSectionarg7, _
        PramDesc_sOptimizationUnivariate_GoldenSectionfxname, PramDesc_sOptimizationUnivariate_GoldenSectionlowerBound, _
        PramDesc_sOptimizationUnivariate_GoldenSectionupperBound, PramDesc_sOptimization_LinearProgrammingConstraintsSignsVector, _
        PramDesc_sOptimization_LinearProgrammingLeftHandSideCoefficientsMatrix, PramDesc_sOptimization_LinearProgrammingMinimumOrMaximum, _
        PramDesc_sOptimization_LinearProgrammingObjectiveFunctionCoefficients, PramDesc_sOptimization_LinearProgrammingRealOrRealPosOrIntOrIntPosVector, _
        PramDesc_sOptimization_LinearProgrammingReturnOnlyOptimalVariables, PramDesc_sOptimization_LinearProgrammingRightHandSideCoefficientsVector, _
        PramDesc_sTimeSeries_CategoricalToNumericalCategoricalTimeSeries As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The golden-section arguments arg8 to arg20 continue here as separate statements after arg1
    ''' to arg7 in the combined list above. The full set of twenty is therefore split across two
    ''' places, and a search limited to one statement finds only part of it.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg8 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg9 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg10 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg11 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg12 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg13 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg14 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg15 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg16 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg17 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg18 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg19 As ADXExcelParameterDescriptor
    ''' <summary>
    ''' With arg20, the golden-section set matches Brent's shape: fxname, Minimum, lowerBound,
    ''' upperBound and twenty numbered arguments, for twenty-four parameter descriptors each.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_GoldenSectionarg20 As ADXExcelParameterDescriptor
#End Region

#Region "ADXExcelFunctionDescriptor"
    ''' <summary>
    ''' One function descriptor stands for the Brent worksheet function, and the parameter
    ''' descriptors in the next region list its inputs.
    ''' </summary>
    Friend WithEvents FunDesc_sOptimizationUnivariate_Brent As ADXExcelFunctionDescriptor
#End Region

#Region "ADXExcelParameterDescriptor"
    ''' <summary>
    ''' Brent's inputs come in this order: fxname, Minimum, lowerBound, upperBound, then arg1 to
    ''' arg20.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentfxname As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Brent, golden section and Nelder-Mead each declare their own Minimum descriptor, so a change
    ''' to how Minimum is described has to be made three times.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_BrentMinimum As ADXExcelParameterDescriptor
    ''' <summary>
    ''' lowerBound and upperBound come as a pair, and among the optimization fields here only Brent
    ''' and golden section have them.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_BrentlowerBound As ADXExcelParameterDescriptor
    ''' <summary>
    ''' upperBound closes the fixed part of Brent's inputs; every parameter after it is one of the
    ''' numbered arguments.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_BrentupperBound As ADXExcelParameterDescriptor
    ''' <summary>
    ''' These twenty numbered descriptors are separate fields rather than an array, so adding or
    ''' dropping one means a new or removed declaration.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg1 As ADXExcelParameterDescriptor
    ''' <summary>
    ''' arg1 comes after the four fixed inputs, so it is the fifth Brent parameter in the stated
    ''' order.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg3 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg4 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg5 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg6 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg7 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg8 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg9 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg10 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg11 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg12 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg13 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg14 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg15 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg16 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg17 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg18 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg19 As ADXExcelParameterDescriptor
    ''' <summary>
    ''' arg20 is the last numbered input, bringing Brent's total to 4 + 20 = 24 parameter
    ''' descriptors.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationUnivariate_Brentarg20 As ADXExcelParameterDescriptor
#End Region

#Region "ADXExcelFunctionDescriptor"
    ''' <summary>
    ''' Nelder-Mead is the multivariate method, so it takes an InitialGuess in place of the lower
    ''' and upper bounds that Brent uses.
    ''' </summary>
    Friend WithEvents FunDesc_sOptimizationMultivariate_NelderMead As ADXExcelFunctionDescriptor
#End Region

#Region "ADXExcelParameterDescriptor"
    ''' <summary>
    ''' Here fxname and InitialGuess come before Minimum, unlike Brent, where Minimum follows fxname
    ''' directly.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadfxname As ADXExcelParameterDescriptor
    ''' <summary>
    ''' InitialGuess is the one Nelder-Mead parameter with no counterpart among the Brent or
    ''' golden-section fields.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadInitialGuess As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Minimum is the third Nelder-Mead parameter but the second for Brent, so its position cannot
    ''' be copied from the Brent list.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadMinimum As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Nelder-Mead stops at arg15, five fewer extra arguments than Brent's arg20, so code that
    ''' walks these lists cannot treat the two as the same length.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg1 As ADXExcelParameterDescriptor
    ''' <summary>
    ''' arg1 is the fourth Nelder-Mead parameter, after the three fixed ones.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg2 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg3 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg4 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg5 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg6 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg7 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg8 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg9 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg10 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg11 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg12 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg13 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg14 As ADXExcelParameterDescriptor
    ''' <summary>
    ''' arg15 closes the list at 3 + 15 = 18 Nelder-Mead parameter descriptors, six fewer than
    ''' Brent's 24.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg15 As ADXExcelParameterDescriptor
#End Region

#End Region

End Class

#End Region
