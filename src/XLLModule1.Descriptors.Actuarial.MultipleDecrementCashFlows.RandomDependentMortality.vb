Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ''' <summary>
    ''' WithEvents lets any procedure with a Handles clause on one of these fields follow
    ''' whatever object is assigned to it. Assigning a new descriptor moves those handlers to
    ''' it, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Like every field here, this one holds Nothing until an instance is assigned to it, so
    ''' reading its properties before then throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The suffixes valueSS and gSS also appear in the MultipleDecrement group. There the name
    ''' differs only by the inserted MultipleDecrement, so searching for a suffix alone finds both
    ''' fields.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsgSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The isval suffix occurs in all three groups. A change meant for one function's isval
    ''' descriptor has to target the field whose prefix matches that function.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsForward As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' TableDep here has a counterpart called LifeTableDependent in the RANDqx group. Matching that
    ''' pair by name needs care because their suffixes differ.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsTableDep As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsPercSalNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The six age fields (xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3) appear in
    ''' this same order at the end of every group in this class.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The descriptors named with this function's prefix belong with this function. Renaming
    ''' any of these Friend fields means updating every reference in the assembly, including
    ''' this class's other partial files.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialCashFlowsMultipleDecrement As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The MultipleDecrement group holds 25 parameter descriptors. The last 16, from
    ''' TableBecomDisab to xchild3, repeat the 16 suffixes of the group above in the same order. The
    ''' first nine (cR, c, cSS, cExpen, Salary, x, xR, g, gR) occur only here.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementcR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementcSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementcExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The x and xR suffixes pair up with xRetirement in the RANDqx group. Those names do not
    ''' match, so a rename done by searching for a shared suffix will not reach both.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementgR As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' From here to xchild3 the order matches the first group one for one. Keeping that order makes
    ''' it easy to compare the two groups line by line.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementgSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Only events that ADXExcelParameterDescriptor exposes can be bound through Handles on this
    ''' field. The declared type, not the assigned object, decides which handlers compile.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementForward As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementTableDep As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Each of the three xwedding fields is a separate reference. Assigning a descriptor to one
    ''' leaves the other two unchanged.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsMultipleDecrementxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The parameter descriptors named with this prefix belong with this function descriptor.
    ''' Keep them distinct from the similarly named ones above when wiring events or setting
    ''' properties.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialRANDqxDependentForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The RANDqx group holds 13 parameter descriptors. Its table suffixes are spelled out
    ''' (TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife) rather than abbreviated,
    ''' so a search for TableNL or TableDisab skips them.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Both x and xRetirement in this group sit between the tables and isval, an order that differs
    ''' from the MultipleDecrement group, where x and xR come before the tables.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' LifeTableDependent is the only table suffix in this group that has no Become, Normal or
    ''' Disabled counterpart elsewhere in the class.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The child age fields are numbered one to three in every group. No group in this class
    ''' declares a fourth child descriptor.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the last declaration in the class body. A new field added for this function should
    ''' keep the FunDesc or PramDesc prefix followed by the function name, like the others.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor
End Class
