' Declares, as fields of the add-in's XLL module, the descriptor objects that register worksheet
' functions with Excel and describe their arguments. The fields are grouped by topic: strings,
' lookups, type checks, formula evaluation, function metadata, the calling environment and
' operators. Each function descriptor is followed by the parameter descriptors for its arguments,
' and these are linked to their function only by sharing its name as a prefix. The fields are
' Friend and WithEvents, so other code in the assembly can reach them and event handlers can
' attach to them through Handles clauses.
Imports System.Math

Imports Excel = Microsoft.Office.Interop.Excel
Imports office = Microsoft.Office.Core

Imports AddinExpress.XL
Imports AddinExpress.MSO


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule


    'Optimization
    '-------------- -
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg16 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' These parameter descriptors, numbered 16 to 20, have no function descriptor in this group,
    ''' and each one is identified only by its numeric suffix.
    ''' </summary>
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg17 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg18 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg19 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sOptimizationMultivariate_NelderMeadarg20 As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''CELLS
    ''----------

    Friend WithEvents FunDesc_sFindAndReplace As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Find-and-replace has one descriptor per argument: the target, the text to find and its
    ''' replacement.
    ''' </summary>
    Friend WithEvents PramDesc_sFindAndReplaceTarget As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sFindAndReplaceFindWhat As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sFindAndReplaceReplaceBy As AddinExpress.MSO.ADXExcelParameterDescriptor



    ''''MATRICES
    ''''''''''''''''''

    Friend WithEvents FunDesc_sIfRowToCol As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The row-to-column function takes one matrix argument, so it has a single parameter
    ''' descriptor.
    ''' </summary>
    Friend WithEvents PramDesc_sIfRowToColMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor


    'STRINGS
    '----------
    Friend WithEvents FunDesc_sGetStringBetweenCaracters As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The four arguments of this string function are the target string, the delimiting characters,
    ''' which occurrence to take and a starting position. "Caracters" is the spelling used in these
    ''' field names, and every reference to them must match it.
    ''' </summary>
    Friend WithEvents PramDesc_sGetStringBetweenCaractersTargetString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetStringBetweenCaractersCaracters As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetStringBetweenCaractersNumOccur As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetStringBetweenCaractersStartingFrom As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' Character-position lookup takes the same two arguments as the first two above, the target
    ''' string and the characters, but it uses its own descriptor objects.
    ''' </summary>
    Friend WithEvents FunDesc_sGetCharactersPositions As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGetCharactersPositionsTargetString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetCharactersPositionsCaracters As AddinExpress.MSO.ADXExcelParameterDescriptor
    'FIND
    '----------

    Friend WithEvents FunDesc_sBelongsTo As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The membership test has one descriptor for the element and one for the set it is checked
    ''' against, and the lowercase "element" is part of the field name.
    ''' </summary>
    Friend WithEvents PramDesc_sBelongsToelement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sBelongsToTargetSet As AddinExpress.MSO.ADXExcelParameterDescriptor

    'VARIABLES
    '----------
    Friend WithEvents FunDesc_sStringSplit As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' String splitting takes the string to evaluate and the delimiters.
    ''' </summary>
    Friend WithEvents PramDesc_sStringSplitStringToEval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sStringSplitdelimiters As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sGetType As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGetTypearg As AddinExpress.MSO.ADXExcelParameterDescriptor
    '----------

    Friend WithEvents FunDesc_sIsExcelDefaultMissingValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Each predicate in this group describes one argument, either a value or a matrix.
    ''' </summary>
    Friend WithEvents PramDesc_sIsExcelDefaultMissingValuevalue As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sIsNumber As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sIsNumbervalue As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sIsEscalar As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sIsEscalarMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sIfEscalarToMatrix As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The scalar-to-matrix parameter is named Matrix, the same as the scalar test above it.
    ''' </summary>
    Friend WithEvents PramDesc_sIfEscalarToMatrixMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor

    'EVALUATION
    '----------

    Friend WithEvents FunDesc_sEvaluate As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Formula evaluation receives the formula text through its single parameter.
    ''' </summary>
    Friend WithEvents PramDesc_sEvaluateFormulaToEvaluate As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''STATISTICS
    ''''''''''''''''''

    Friend WithEvents FunDesc_sGetFunctionDescription As AddinExpress.MSO.ADXExcelFunctionDescriptor 'OBSOLETE ?
    ''' <summary>
    ''' Each of these four metadata functions takes an argument named fName, yet each has its own
    ''' separately named parameter descriptor.
    ''' </summary>
    Friend WithEvents PramDesc_sGetFunctionDescriptionfName As AddinExpress.MSO.ADXExcelParameterDescriptor 'OBSOLETE ?

    Friend WithEvents FunDesc_sGetFunctionSyntax As AddinExpress.MSO.ADXExcelFunctionDescriptor 'OBSOLETE ?
    Friend WithEvents PramDesc_sGetFunctionSyntaxfName As AddinExpress.MSO.ADXExcelParameterDescriptor 'OBSOLETE ?

    Friend WithEvents FunDesc_sGetParameterNames As AddinExpress.MSO.ADXExcelFunctionDescriptor 'OBSOLETE ?
    Friend WithEvents PramDesc_sGetParameterNamesfName As AddinExpress.MSO.ADXExcelParameterDescriptor 'OBSOLETE ?

    Friend WithEvents FunDesc_sGetParameterDescriptions As AddinExpress.MSO.ADXExcelFunctionDescriptor 'OBSOLETE ?
    Friend WithEvents PramDesc_sGetParameterDescriptionsfName As AddinExpress.MSO.ADXExcelParameterDescriptor 'OBSOLETE ?

    '---- GETS THE FUNCTION NAME TAGS AS THE DESCRIPTION TAGS, KINDA

    Friend WithEvents FunDesc_sGetFunctionName As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Function-name lookup takes a target cell, not a name.
    ''' </summary>
    Friend WithEvents PramDesc_sGetFunctionNameTargetCell As AddinExpress.MSO.ADXExcelParameterDescriptor


    'ENVIRONMENT
    '-------------

    Friend WithEvents FunDesc_sGetFormula As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The formula and colour lookups each take a single target cell.
    ''' </summary>
    Friend WithEvents PramDesc_sGetFormulaTargetCell As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sGetColor As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGetColorTargetCell As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sGetCallerParametersAddress As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The caller-parameter address function takes a parameter number, while the caller-address
    ''' function below takes an A1Style argument.
    ''' </summary>
    Friend WithEvents PramDesc_sGetCallerParametersAddressParameterNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents FunDesc_sGetCallerAddress As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGetCallerAddressA1Style As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' The caller-formula and time functions are declared without any parameter descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sGetCallerFormula As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents FunDesc_sTime As AddinExpress.MSO.ADXExcelFunctionDescriptor

    'OPERATORS
    '--------------

    Friend WithEvents FunDesc_sComputationalTime As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Computational timing takes a target formula and a count, n.
    ''' </summary>
    Friend WithEvents PramDesc_sComputationalTimeTargetFormula As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sComputationalTimen As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sIsEqual As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The equality test compares two arguments, A and B.
    ''' </summary>
    Friend WithEvents PramDesc_sIsEqualA As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sIsEqualB As AddinExpress.MSO.ADXExcelParameterDescriptor

    ''' <summary>
    ''' This function is declared without any parameter descriptor.
    ''' </summary>
    Friend WithEvents FunDesc_sSomethingChangedHere As AddinExpress.MSO.ADXExcelFunctionDescriptor


End Class
