Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " Add-in Express Automatic Code "

    ''' <summary>
    ''' These fields are declared WithEvents, so assigning a new descriptor to one detaches any
    ''' Handles-clause handlers from the old object and attaches them to the new one. A field that
    ''' holds Nothing raises no events.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Like the field above it, this declaration creates no descriptor object; the field stays
    ''' Nothing until an ADXExcelParameterDescriptor instance is assigned, and because it is Friend,
    ''' any code in the same assembly can read or replace it.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The three Table-named fields have the same type as every other field here, so the
    ''' declarations do not set them apart; any difference comes only from the objects assigned to
    ''' them.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' XLLModule1 is a Partial class, so these fields belong to the same class as its other parts,
    ''' and code in any of those parts can use them by name without qualification.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Because the type inherits ADXXLLModule, every member inherited from that base is also
    ''' available alongside these fields in each part of the class.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
