' Declares the Add-in Express descriptor fields for a set of actuarial life-table worksheet
' functions on the XLL module. Function descriptors (ADXExcelFunctionDescriptor) and parameter
' descriptors (ADXExcelParameterDescriptor) are kept as separate fields. Only naming ties each
' parameter to its function here: a parameter field repeats the function field's suffix, then adds
' the parameter name. Most functions take a table given by number, name or range. Some also take
' an age x, a duration n or an initial population.
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    ''' <summary>
    ''' Each field stays Nothing until an instance is assigned. Because the fields are declared
    ''' WithEvents, any handler written with Handles on one of them is attached automatically when
    ''' an instance is assigned and detached when the field is replaced. Friend access lets other
    ''' code in the same assembly reach these descriptors.
    ''' </summary>
    Friend WithEvents PramDesc_sLagLagNumber As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialTablesList As ADXExcelFunctionDescriptor
    Friend WithEvents FunDesc_sActuarialTableValues As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The type does not enforce which function a parameter belongs to. Renaming a field or its
    ''' function counterpart therefore breaks only the naming link, not any compile-time check
    ''' between the pair.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialTableValuesTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialTableName As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialTableNamen As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The vector and single-value variants are declared as separate descriptors with their own
    ''' parameter fields. A change to a parameter on one variant does not carry over to the other.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialqxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialqxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialqxValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialqxValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialqxValuex As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialpxValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialpxValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialpxValuex As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialpxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialpxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group declares three parameter descriptors, n, the table and x, compared with two for
    ''' the single-age value functions above it.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialnpxValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialnpxValuen As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxValuex As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialnpxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialnpxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxVectorx As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialqxnpxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialqxnpxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialqxnpxVectorx As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialexValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialexValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialexValuex As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialOmegaValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialOmegaValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    ''' <summary>
    ''' From here the lx, dx and whole-table groups each add an InitialPopulation parameter
    ''' descriptor next to the table parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sActuariallxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuariallxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuariallxVectorInitialPopulation As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuariallxValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuariallxValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuariallxValuex As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuariallxValueInitialPopulation As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialdxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialdxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialdxVectorInitialPopulation As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialdxValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialdxValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialdxValuex As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialdxValueInitialPopulation As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialTable As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialTableTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialTableInitialPopulation As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The RAND groups reuse the table-plus-age pattern. The population variant adds a Population
    ''' parameter descriptor, giving it three parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialRANDqxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxVectorTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxVectorx As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialRANDqxValue As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxValuex As ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialRANDqxVectorPopulation As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxVectorPopulationPopulation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxVectorPopulationx As ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group declares two table parameters instead of the single TableNumberOrNameOrRange
    ''' parameter that the other groups use.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialRAND3qxVector As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorTableNormalLife As ADXExcelParameterDescriptor

End Class
