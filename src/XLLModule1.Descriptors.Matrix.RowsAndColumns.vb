#Region " Option Definitions "
Option Explicit On
Option Strict On
#End Region

#Region " Imports "
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.MSO
Imports AddinExpress.XL

#End Region


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' Each field holds one descriptor. Because they are declared WithEvents, any method can
    ''' handle their events through a Handles clause, so renaming a field also means renaming it
    ''' in every such clause.
    ''' </summary>
    Friend WithEvents PramDesc_sSomethingChangedHereTargetArea As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This field and the one above form a pair by their shared sSomethingChangedHere prefix; since
    ''' both are WithEvents, assigning a new descriptor to either one moves any Handles-bound
    ''' handler from the old object to the new one.
    ''' </summary>
    Friend WithEvents PramDesc_sSomethingChangedHereAreaNumber As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sHash has ten argument descriptors, one per field. The sixth is spelled
    ''' PramDesc_sHash_arg6, with an underscore unlike the others, so any code that names these
    ''' fields must use that exact spelling.
    ''' </summary>
    Friend WithEvents FunDesc_sHash As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The sHash argument fields are numbered 1 to 10 without gaps, so together with FunDesc_sHash
    ''' this group takes eleven fields.
    ''' </summary>
    Friend WithEvents PramDesc_sHasharg1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg4 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg5 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHash_arg6 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg7 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg8 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sHasharg9 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' arg10 is the last of the group, but a plain text sort of these names puts it between arg1
    ''' and arg2, so find them by number rather than by sorted order.
    ''' </summary>
    Friend WithEvents PramDesc_sHasharg10 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each FunDesc_ field below is followed by the PramDesc_ fields whose names begin with the
    ''' same function name; keep a new parameter's field next to its function's field so this
    ''' grouping holds.
    ''' </summary>
    Friend WithEvents FunDesc_sMx As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' sMx has a single parameter field, named Rng, while every later sMx-prefixed function has a
    ''' parameter field whose name contains Matrix.
    ''' </summary>
    Friend WithEvents PramDesc_sMxRng As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace these fields, not only this
    ''' class.
    ''' </summary>
    Friend WithEvents FunDesc_sMxT As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxTMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxSize As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxSizeMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sMxSize takes two parameter fields, the matrix and Base0; refer to this one by that exact
    ''' spelling.
    ''' </summary>
    Friend WithEvents PramDesc_sMxSizeBase0 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The row and column functions come in mirrored pairs (IsRow/IsCol, GetRow/GetCol,
    ''' GetRows/GetCols, DeleteRow/DeleteCol, ReplaceRow/ReplaceCol) with matching parameter fields,
    ''' so a field on one side has a counterpart on the other.
    ''' </summary>
    Friend WithEvents FunDesc_sMxIsRow As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxIsRowMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxIsCol As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxIsColMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sMxGetElement has three parameter fields: the matrix and the lowercase i and j.
    ''' </summary>
    Friend WithEvents FunDesc_sMxGetElement As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetElementMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetElementi As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetElementj As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxReplaceElement As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This field's name joins Matrix and i, so sMxReplaceElement has three parameter fields
    ''' (Matrixi, j, value) where sMxGetElement has separate Matrix, i and j; use the names exactly
    ''' as spelled.
    ''' </summary>
    Friend WithEvents PramDesc_sMxReplaceElementMatrixi As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceElementj As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' value comes last, after the j field.
    ''' </summary>
    Friend WithEvents PramDesc_sMxReplaceElementvalue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sMxGetRow and sMxGetCol take one index each, while sMxGetRows and sMxGetCols below take a
    ''' from/to pair.
    ''' </summary>
    Friend WithEvents FunDesc_sMxGetRow As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetRowMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetRowindex As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxGetCol As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetColMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetColindex As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sMxGetRows, sMxGetCols and sMxGetSubMatrix take their bounds as separate from and to
    ''' parameters, so each range adds two descriptor fields rather than one.
    ''' </summary>
    Friend WithEvents FunDesc_sMxGetRows As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' sMxGetRows therefore needs four fields: the function, the matrix, from_index and to_index.
    ''' </summary>
    Friend WithEvents PramDesc_sMxGetRowsMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetRowsfrom_index As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetRowsto_index As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxGetCols As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetColsMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetColsfrom_index As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetColsto_index As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The delete functions take the same matrix-and-index pair as sMxGetRow and sMxGetCol.
    ''' </summary>
    Friend WithEvents FunDesc_sMxDeleteRow As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDeleteRowMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxDeleteRowindex As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxDeleteCol As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxDeleteColMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxDeleteColindex As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The replace functions add a third field after the index for the new row (NewRow) or column
    ''' (NewCol), capitalised unlike the lowercase index.
    ''' </summary>
    Friend WithEvents FunDesc_sMxReplaceRow As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxReplaceRowMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceRowindex As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceRowNewRow As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sMxReplaceCol As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxReplaceColMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceColindex As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxReplaceColNewCol As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' sMxGetSubMatrix bounds both dimensions, so with its matrix field it takes five parameter
    ''' fields, six counting the function field.
    ''' </summary>
    Friend WithEvents FunDesc_sMxGetSubMatrix As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sMxGetSubMatrixMatrix As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Row bounds come before column bounds, and in each pair from precedes to.
    ''' </summary>
    Friend WithEvents PramDesc_sMxGetSubMatrixfrom_row As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetSubMatrixto_row As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetSubMatrixfrom_col As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sMxGetSubMatrixto_col As AddinExpress.MSO.ADXExcelParameterDescriptor

End Class
