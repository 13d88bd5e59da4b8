' Declares the fields of the XLLModule1 add-in module, which inherits ADXXLLModule. Each
' ADXExcelFunctionDescriptor field stands for one worksheet function that the XLL exposes to
' Excel. Each ADXExcelParameterDescriptor field stands for one argument of such a function. The
' fields come in groups: a FunDesc_ field is followed by the PramDesc_ fields whose names repeat
' its function name. Each field is declared Friend WithEvents, so any code in the assembly can
' reach it, and methods of XLLModule1 can bind to its events with Handles clauses.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "ADX Auto-generated code - don't modify"
    
    ''' <summary>
    ''' These three parameter descriptors share the sGetStringBetweenCharacters prefix. Because they
    ''' are WithEvents, assigning a new object to one of these fields moves any Handles-bound
    ''' handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents PramDesc_sGetStringBetweenCharactersCharacters As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetStringBetweenCharactersNumOccur As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetStringBetweenCharactersStartingFrom As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' No PramDesc_ field in this list uses the sGetDBConnectionString prefix.
    ''' </summary>
    Friend WithEvents FunDesc_sGetDBConnectionString As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The VariableName and IsNumeric descriptors that follow are the two parameter fields named
    ''' for this function.
    ''' </summary>
    Friend WithEvents FunDesc_sGetGlobalPersistentVariable As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sGetGlobalPersistentVariableVariableName As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sGetGlobalPersistentVariableIsNumeric As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group and the two after it have the same shape: Matrix, Expression and variable
    ''' parameters. A rename in one group does not carry over to the others.
    ''' </summary>
    Friend WithEvents FunDesc_sMxElementApply As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElementApplyMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxElementApplyExpression As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxElementApplyvariable As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxRowApply As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxRowApplyMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxRowApplyExpression As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxRowApplyvariable As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxColApply As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxColApplyMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxColApplyExpression As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxColApplyvariable As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The parameter names come in numbered pairs, variable1 with value1 and variable2 with value2,
    ''' after a single Expression parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sEvaluateExpression As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sEvaluateExpressionExpression As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sEvaluateExpressionvariable1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sEvaluateExpressionvalue1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sEvaluateExpressionvariable2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sEvaluateExpressionvalue2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group and the next two each pair a Matrix parameter with a second parameter, whose
    ''' names stand as LU_L_U, QR_Q_R and UDV_U_D_V.
    ''' </summary>
    Friend WithEvents FunDesc_sMxDecompositionLU As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDecompositionLUMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxDecompositionLULU_L_U As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxDecompositionQR As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDecompositionQRMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxDecompositionQRQR_Q_R As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxDecompositionSingularValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDecompositionSingularValueMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxDecompositionSingularValueUDV_U_D_V As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group differs from the Matrix groups: its parameters are VarianceMatrix and
    ''' NumberOfPrincipalComponents.
    ''' </summary>
    Friend WithEvents FunDesc_sMxPrincipalComponentAnalysis As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxPrincipalComponentAnalysisVarianceMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxPrincipalComponentAnalysisNumberOfPrincipalComponents As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxDecompositionEigen As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDecompositionEigenMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxDecompositionEigenLV_L_V As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the only function here that declares a Matrix parameter and no second parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sMxIsPositiveDefinite As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxIsPositiveDefiniteMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' From here to the end, each function group has a Matrix parameter followed by a ByCol
    ''' parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sMxCovariance As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxCovarianceMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxCovarianceByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxCorrelation As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxCorrelationMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxCorrelationByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxCorrelationPValues As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxCorrelationPValuesMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxCorrelationPValuesByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxMean As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxMeanMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMeanByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxMaximum As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxMaximumMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMaximumByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxMinimum As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxMinimumMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMinimumByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the last group in the region. Its ByCol descriptor follows the same naming pattern
    ''' as the ByCol descriptors above it.
    ''' </summary>
    Friend WithEvents FunDesc_sMxStandardDeviationPopulation As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxStandardDeviationPopulationMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxStandardDeviationPopulationByCol As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
