' Declares the descriptor fields through which this XLL add-in module registers Excel worksheet
' functions and their arguments: a function descriptor for each function, followed by a run of
' parameter descriptors for it. As a partial class, these declarations merge with the rest of
' XLLModule1, which inherits the Add-in Express XLL module base. Every field is Friend and
' WithEvents, so code in the same assembly can reach it and methods can attach to its events with
' Handles clauses. Each field starts as Nothing and must be assigned a descriptor object before it
' is read or its handlers can fire.
Imports System.Math



Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    #Region "Excel Module"

    ' Data Module
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxchild4 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Unlike the groups below, these two parameter descriptors have no function descriptor
    ''' declared next to them in this region. Their numbering continues the xchild1 to xchild3
    ''' series used by the cash flows and liability groups.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDqxDependentForecastVectorxchild5 As AddinExpress.MSO.ADXExcelParameterDescriptor

    '	Cash Flows Module
    Friend WithEvents FunDesc_sActuarialRANDCashFlows As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The 25 parameter descriptors from here on share the sActuarialRANDCashFlows prefix with the
    ''' function descriptor above. The liability group below repeats the same 25 suffixes in the
    ''' same order, so matching names pair up across the two functions' argument lists.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDCashFlowscR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowscSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowscExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsgR As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The three Table descriptors here are not adjacent to the fourth, TableDep, which comes after
    ''' Forward. A change to this order must be mirrored in the liability group to keep the two
    ''' lists aligned.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsgSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsForward As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsTableDep As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsPercSalNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The numbered child descriptors run consecutively as xchild1, xchild2 and xchild3, each a
    ''' separate field rather than an array element. Each therefore has to be assigned and handled
    ''' on its own.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRANDCashFlowsxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor

    '	Cash Flows Module
    Friend WithEvents FunDesc_sActuarialBenefitsLiability As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Same suffixes, in the same order as the cash flows group, under the
    ''' sActuarialBenefitsLiability prefix. A parameter added to or removed from one group leaves
    ''' the two lists out of step unless the other group changes too.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilitycR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilitycSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilitycExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilitySalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilitygR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilitygSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityForward As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityTableDep As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Ends the 25-descriptor run for the liability function. The function descriptor and its
    ''' parameters are independent fields, so assigning one does not assign any other.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor

    '	Cash Flows Module
    Friend WithEvents FunDesc_sActuarialBenefitsLiabilityMultipleDecrement As AddinExpress.MSO.ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The multiple-decrement function declares only three parameter descriptors here, cR, c and
    ''' cSS, which match the first three suffixes of the other two groups in name and order.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS As AddinExpress.MSO.ADXExcelParameterDescriptor

    #End Region

End Class
