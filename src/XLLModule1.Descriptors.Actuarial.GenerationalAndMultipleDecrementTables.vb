' Declares, as fields of the shared XLL module class, the Add-in Express descriptor objects that
' describe a group of actuarial worksheet functions and their arguments to Excel. Each function
' descriptor is paired with a run of parameter descriptors whose names begin with that function's
' name, so all the fields for one worksheet function can be found by that prefix. Every field is
' Friend and WithEvents: it starts as Nothing, can be reached from the rest of the assembly, and
' handlers bound to it with a Handles clause follow whatever object is later assigned to it.
' Because the class is Partial, these fields merge with the other declarations of XLLModule1 into
' one ADXXLLModule type.
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits ADXXLLModule
#Region "Excel Functions"
    '---
    '   sActuarialRAND3qxVector
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorTableDisabledLife As ADXExcelParameterDescriptor
    ''' <summary>
    ''' As with every WithEvents field here, assigning a new descriptor detaches Handles-bound
    ''' handlers from the old object and attaches them to the new one; until a descriptor is
    ''' assigned, the field is Nothing and member access on it throws.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorisval As ADXExcelParameterDescriptor
    ''' <summary>
    ''' This is the worksheet function descriptor itself; the five PramDesc_sActuarialRAND3qxValue
    ''' fields that follow describe its arguments.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialRAND3qxValue As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The three table arguments here recur with the same names in several functions below, but
    ''' each function has its own fields for them rather than sharing one descriptor object.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxValueTableNormalLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxValueTableDisabledLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxValuex As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxValueisval As ADXExcelParameterDescriptor
    ''' <summary>
    ''' The population variant has five parameter fields: the same three tables, then Population and
    ''' x, so Population takes the place that isval has in sActuarialRAND3qxValue.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialRAND3qxVectorPopulation As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorPopulationPopulation As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialRAND3qxVectorPopulationx As ADXExcelParameterDescriptor
    '---
    '   sActuarialGenerationalTableqxMatrix
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialGenerationalTableqxMatrix As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The three fields from here to NumberOfYearsPassedLifeTable belong to the
    ''' sActuarialGenerationalTableqxMatrix function descriptor declared just above.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable As ADXExcelParameterDescriptor
    '---
    '   sActuarialGenerational2dTableqxMatrix
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialGenerational2dTableqxMatrix As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Unlike the single-table matrix function, this 2d variant has two scale arguments,
    ''' FromScaleTableNumber and ToScaleTableNumber, and no years-passed argument, giving three
    ''' parameter fields.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber As ADXExcelParameterDescriptor
    '---
    '   sActuarialGenerationalTableqxVector
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialGenerationalTableqxVector As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The vector form repeats the three arguments of sActuarialGenerationalTableqxMatrix and adds
    ''' x, giving four parameter fields.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerationalTableqxVectorx As ADXExcelParameterDescriptor
    '---
    '   sActuarialGenerational2dTableqxVector
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialGenerational2dTableqxVector As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' Five parameter fields: the three arguments of the 2d matrix function, plus
    ''' NumberOfYearsPassedLifeTable and x.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialGenerational2dTableqxVectorx As ADXExcelParameterDescriptor
    '---
    '   sActuarialnpxnpixVector
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialnpxnpixVector As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' These five parameter names match those of sActuarialRAND3qxValue in the same sequence, but
    ''' they are distinct fields with distinct descriptor objects.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorTableNormalLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorTableDisabledLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorisval As ADXExcelParameterDescriptor
    '---
    '   sActuarialTableMultipleDecrement
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialTableMultipleDecrement As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The same three tables and x appear here, but the fifth field is InitialPopulation where the
    ''' npx vector function has isval.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialTableMultipleDecrementTableNormalLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialTableMultipleDecrementTableDisabledLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialTableMultipleDecrementx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialTableMultipleDecrementInitialPopulation As ADXExcelParameterDescriptor
    '---
    '   sActuarialFlatRateVector
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialFlatRateVector As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' This is the only parameter field declared for sActuarialFlatRateVector, so the function is
    ''' described with a single rate argument.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialFlatRateVectorrate As ADXExcelParameterDescriptor
    '---
    '   sActuarialnpxnpixVectorMultipleDecrement
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialnpxnpixVectorMultipleDecrement As ADXExcelFunctionDescriptor
    ''' <summary>
    ''' The five names of sActuarialnpxnpixVector are repeated under the MultipleDecrement prefix;
    ''' since they are separate fields, configuring one descriptor leaves its counterpart unchanged.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorMultipleDecrementx As ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval As ADXExcelParameterDescriptor
    '---
    '   sActuarialnqxnqixVector
    '  ----------------------------------------------------------------------------------------------------------
    Friend WithEvents FunDesc_sActuarialnqxnqixVector As ADXExcelFunctionDescriptor
#End Region
End Class
