' Declares the Add-in Express function descriptor fields for this XLL module's matrix worksheet
' functions, each with the parameter descriptor fields for its arguments. The fields are grouped
' so that each FunDesc_ field is followed by the PramDesc_ fields that repeat its suffix. Nothing
' is assigned in this part of the partial class, so every field holds Nothing until another part
' assigns it. Code that reads a field must therefore run after that assignment.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' WithEvents lets methods attach to these objects through Handles clauses. Assigning a new
    ''' object to a field moves those handlers from the old object to the new one.
    ''' </summary>
    Friend WithEvents FunDesc_sMxReplaceSubMatrix As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxReplaceSubMatrixMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceSubMatrixSubMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceSubMatrixbegin_row As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceSubMatrixbegin_col As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Visual Basic ignores case in identifiers, so PramDesc_sMxBindRowsrows and
    ''' PramDesc_sMxBindRowsRows would name the same field. Adding a field that differs only by case
    ''' will not compile.
    ''' </summary>
    Friend WithEvents FunDesc_sMxBindRows As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxBindRowsMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxBindRowsrows As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxBindRowsAfterRowNumber As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxBindCols As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxBindColsMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxBindColscols As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxBindColsAfterColNumber As ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has exactly two parameter fields, Vector1 and Vector2.
    ''' </summary>
    Friend WithEvents FunDesc_sVecBind As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sVecBindVector1 As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sVecBindVector2 As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxResize As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxResizeMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxResizenrow As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxResizencol As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The three parameters are value, ntimes and AsColumnVector, in that order.
    ''' </summary>
    Friend WithEvents FunDesc_sMxRepeat As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxRepeatvalue As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxRepeatntimes As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxRepeatAsColumnVector As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxStackUp As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxStackUpMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxStackUpColMajorOrder As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Takes a single matrix parameter, unlike sMxSum below, which has nine lettered ones.
    ''' </summary>
    Friend WithEvents FunDesc_sMxSumElements As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxSumElementsMatrix_A As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Nine parameter fields, lettered A through I, follow in declaration order.
    ''' </summary>
    Friend WithEvents FunDesc_sMxSum As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_A As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_B As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_C As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_D As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_E As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike its neighbours, this name has an underscore before Matrix_F, so every reference must
    ''' include it. PramDesc_sMxMult_Matrix_F follows the same pattern.
    ''' </summary>
    Friend WithEvents PramDesc_sMxSum_Matrix_F As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_G As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_H As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxSumMatrix_I As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Has a single matrix parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sMxNegate As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxNegateMatrix As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Pairs a matrix parameter with a scalar parameter, in the same layout as the sMxcSum group
    ''' that follows.
    ''' </summary>
    Friend WithEvents FunDesc_sMxcMult As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxcMultMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxcMultScalar As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxcSum As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxcSumMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxcSumScalar As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Uses the same A-to-I layout of nine parameter fields as the sMxSum group.
    ''' </summary>
    Friend WithEvents FunDesc_sMxMult As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_A As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_B As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_C As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_D As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_E As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMult_Matrix_F As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_G As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_H As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxMultMatrix_I As ADXExcelParameterDescriptor
    ''' <summary>
    ''' Pairs a matrix parameter with a vector parameter, in the same layout as the sMxVectorDiv
    ''' group below.
    ''' </summary>
    Friend WithEvents FunDesc_sMxVectorMult As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxVectorMultMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxVectorMultVector As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxVectorDiv As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxVectorDivMatrix As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxVectorDivVector As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The last group in this part, with one matrix parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sMxElemInv As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxElemInvMatrix As ADXExcelParameterDescriptor
End Class
