Option Explicit On

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Private Sub InitializeComponentPart5()
        Me.PramDesc_sActuarialRANDqxVectorTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxVectorx
        '
        Me.PramDesc_sActuarialRANDqxVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRANDqxValue
        '
        Me.FunDesc_sActuarialRANDqxValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialRANDqxValueTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxValuex
        '
        Me.PramDesc_sActuarialRANDqxValuex = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRANDqxVectorPopulation
        '
        Me.FunDesc_sActuarialRANDqxVectorPopulation = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialRANDqxVectorPopulationTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxVectorPopulationPopulation
        '
        Me.PramDesc_sActuarialRANDqxVectorPopulationPopulation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxVectorPopulationx
        '
        Me.PramDesc_sActuarialRANDqxVectorPopulationx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRAND3qxVector
        '
        Me.FunDesc_sActuarialRAND3qxVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRAND3qxVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorTableNormalLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorx
        '
        Me.PramDesc_sActuarialRAND3qxVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorisval
        '
        Me.PramDesc_sActuarialRAND3qxVectorisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRAND3qxValue
        '
        Me.FunDesc_sActuarialRAND3qxValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRAND3qxValueTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxValueTableNormalLife
        '
        Me.PramDesc_sActuarialRAND3qxValueTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxValueTableDisabledLife
        '
        Me.PramDesc_sActuarialRAND3qxValueTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxValuex
        '
        Me.PramDesc_sActuarialRAND3qxValuex = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxValueisval
        '
        Me.PramDesc_sActuarialRAND3qxValueisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRAND3qxVectorPopulation
        '
        Me.FunDesc_sActuarialRAND3qxVectorPopulation = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationPopulation
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationPopulation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRAND3qxVectorPopulationx
        '
        Me.PramDesc_sActuarialRAND3qxVectorPopulationx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialGenerationalTableqxMatrix
        '
        Me.FunDesc_sActuarialGenerationalTableqxMatrix = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxMatrixLifeTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxMatrixScaleTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable
        '
        Me.PramDesc_sActuarialGenerationalTableqxMatrixNumberOfYearsPassedLifeTable = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialGenerational2dTableqxMatrix
        '
        Me.FunDesc_sActuarialGenerational2dTableqxMatrix = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerational2dTableqxMatrixLifeTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxMatrixFromScaleTableNumber = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxMatrixToScaleTableNumber = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialGenerationalTableqxVector
        '
        Me.FunDesc_sActuarialGenerationalTableqxVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorLifeTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorScaleTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorNumberOfYearsPassedLifeTable = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerationalTableqxVectorx
        '
        Me.PramDesc_sActuarialGenerationalTableqxVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialGenerational2dTableqxVector
        '
        Me.FunDesc_sActuarialGenerational2dTableqxVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorLifeTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorFromScaleTableNumber = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorToScaleTableNumber = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorNumberOfYearsPassedLifeTable = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialGenerational2dTableqxVectorx
        '
        Me.PramDesc_sActuarialGenerational2dTableqxVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnpxnpixVector
        '
        Me.FunDesc_sActuarialnpxnpixVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorx
        '
        Me.PramDesc_sActuarialnpxnpixVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorisval
        '
        Me.PramDesc_sActuarialnpxnpixVectorisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialTableMultipleDecrement
        '
        Me.FunDesc_sActuarialTableMultipleDecrement = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialTableMultipleDecrementTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialTableMultipleDecrementTableNormalLife
        '
        Me.PramDesc_sActuarialTableMultipleDecrementTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialTableMultipleDecrementTableDisabledLife
        '
        Me.PramDesc_sActuarialTableMultipleDecrementTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialTableMultipleDecrementx
        '
        Me.PramDesc_sActuarialTableMultipleDecrementx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialTableMultipleDecrementInitialPopulation
        '
        Me.PramDesc_sActuarialTableMultipleDecrementInitialPopulation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialFlatRateVector
        '
        Me.FunDesc_sActuarialFlatRateVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialFlatRateVectorrate
        '
        Me.PramDesc_sActuarialFlatRateVectorrate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnpxnpixVectorMultipleDecrement
        '
        Me.FunDesc_sActuarialnpxnpixVectorMultipleDecrement = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementx
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval
        '
        Me.PramDesc_sActuarialnpxnpixVectorMultipleDecrementisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnqxnqixVector
        '
        Me.FunDesc_sActuarialnqxnqixVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnqxnqixVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnqxnqixVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnqxnqixVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnqxnqixVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnqxnqixVectorx
        '
        Me.PramDesc_sActuarialnqxnqixVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnqxnqixVectorisval
        '
        Me.PramDesc_sActuarialnqxnqixVectorisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnpxForecastVector
        '
        Me.FunDesc_sActuarialnpxForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxForecastVectorx
        '
        Me.PramDesc_sActuarialnpxForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialqxnpxForecastVector
        '
        Me.FunDesc_sActuarialqxnpxForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange
        '
        Me.PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialqxnpxForecastVectorx
        '
        Me.PramDesc_sActuarialqxnpxForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnpxnpixForecastVector
        '
        Me.FunDesc_sActuarialnpxnpixForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixForecastVectorx
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixForecastVectorisval
        '
        Me.PramDesc_sActuarialnpxnpixForecastVectorisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector
        '
        Me.FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval
        '
        Me.PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialdummyForecastVector
        '
        Me.FunDesc_sActuarialdummyForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialdummyForecastVectorxnow
        '
        Me.PramDesc_sActuarialdummyForecastVectorxnow = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialdummyForecastVectorxevent
        '
        Me.PramDesc_sActuarialdummyForecastVectorxevent = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialdummyForecastVectorbegin
        '
        Me.PramDesc_sActuarialdummyForecastVectorbegin = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialdummyVector
        '
        Me.FunDesc_sActuarialdummyVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialdummyVectorxevent
        '
        Me.PramDesc_sActuarialdummyVectorxevent = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialdummyVectorbegin
        '
        Me.PramDesc_sActuarialdummyVectorbegin = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialx
        '
        Me.FunDesc_sActuarialx = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'FunDesc_sActuarialxForecastVector
        '
        Me.FunDesc_sActuarialxForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialxForecastVectorx
        '
        Me.PramDesc_sActuarialxForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialvalueForecastVector
        '
        Me.FunDesc_sActuarialvalueForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialvalueForecastVectorxnow
        '
        Me.PramDesc_sActuarialvalueForecastVectorxnow = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialvalueForecastVectorxevent
        '
        Me.PramDesc_sActuarialvalueForecastVectorxevent = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialvalueForecastVectorvalue
        '
        Me.PramDesc_sActuarialvalueForecastVectorvalue = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAccruedinterestForecastVector
        '
        Me.FunDesc_sActuarialAccruedinterestForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAccruedinterestForecastVectoryieldVector
        '
        Me.PramDesc_sActuarialAccruedinterestForecastVectoryieldVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAnnuityCertainPresentValue
        '
        Me.FunDesc_sActuarialAnnuityCertainPresentValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainPresentValueForwardVector
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValueForwardVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainPresentValuen
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValuen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAnnuityCertainFutureValue
        '
        Me.FunDesc_sActuarialAnnuityCertainFutureValue = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainFutureValueForwardVector
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValueForwardVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainFutureValuen
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValuen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAnnuityLiability
        '
        Me.FunDesc_sActuarialAnnuityLiability = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityLiabilityForwardVector
        '
        Me.PramDesc_sActuarialAnnuityLiabilityForwardVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityLiabilityTableNormalLife
        '
        Me.PramDesc_sActuarialAnnuityLiabilityTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityLiabilityAge
        '
        Me.PramDesc_sActuarialAnnuityLiabilityAge = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityLiabilityn
        '
        Me.PramDesc_sActuarialAnnuityLiabilityn = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAnnuityCashFlows
        '
        Me.FunDesc_sActuarialAnnuityCashFlows = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCashFlowsForwardVector
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsForwardVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCashFlowsTableNormalLife
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCashFlowsAge
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsAge = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCashFlowsn
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsn = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsPaymentEndOfYear = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate
        '
        Me.PramDesc_sActuarialAnnuityCashFlowsAnnuityGrowthRate = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAssuranceLiability
        '
        Me.FunDesc_sActuarialAssuranceLiability = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceLiabilityForwardVector
        '
        Me.PramDesc_sActuarialAssuranceLiabilityForwardVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceLiabilityTableNormalLife
        '
        Me.PramDesc_sActuarialAssuranceLiabilityTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceLiabilityAge
        '
        Me.PramDesc_sActuarialAssuranceLiabilityAge = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceLiabilityn
        '
        Me.PramDesc_sActuarialAssuranceLiabilityn = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialAssuranceCashFlows
        '
        Me.FunDesc_sActuarialAssuranceCashFlows = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceCashFlowsForwardVector
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsForwardVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceCashFlowsTableNormalLife
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceCashFlowsAge
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsAge = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialAssuranceCashFlowsn
        '
        Me.PramDesc_sActuarialAssuranceCashFlowsn = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSalaryPurchasingPowerFactor
        '
        Me.FunDesc_sActuarialSalaryPurchasingPowerFactor = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryPurchasingPowerFactorInflation
        '
        Me.PramDesc_sActuarialSalaryPurchasingPowerFactorInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector
        '
        Me.FunDesc_sActuarialSocialSecurityConstantGrowthForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity
        '
        Me.PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorCurrentValueSocialSecurity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant
        '
        Me.PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorSocialSecurityExpectedRealGrowthConstant = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation
        '
        Me.PramDesc_sActuarialSocialSecurityConstantGrowthForecastVectorInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector
        '
        Me.FunDesc_sActuarialSocialSecurityVectorGrowthForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity
        '
        Me.PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorCurrentValueSocialSecurity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector
        '
        Me.PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorSocialSecurityExpectedRealGrowthVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation
        '
        Me.PramDesc_sActuarialSocialSecurityVectorGrowthForecastVectorInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSalaryGrossForecastVector
        '
        Me.FunDesc_sActuarialSalaryGrossForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorSalary
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorx
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorxRetirement
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorxRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthUntilRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorSalaryGrowthAfterRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectorInflation
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectorInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryGrossForecastVectornpxd
        '
        Me.PramDesc_sActuarialSalaryGrossForecastVectornpxd = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSalaryNetForecastVector
        '
        Me.FunDesc_sActuarialSalaryNetForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSalary
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorx
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorxRetirement
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorxRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthUntilRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSalaryGrowthAfterRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorCurrentValueSocialSecurity = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorSocialSecurityExpectedRealGrowthVector = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectorInflation
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectorInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialSalaryNetForecastVectornpxd
        '
        Me.PramDesc_sActuarialSalaryNetForecastVectornpxd = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialContributionsForecastVector
        '
        Me.FunDesc_sActuarialContributionsForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorcR
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorc
        '
        Me.PramDesc_sActuarialContributionsForecastVectorc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorcSS
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorcExpen
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorSalary
        '
        Me.PramDesc_sActuarialContributionsForecastVectorSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorx
        '
        Me.PramDesc_sActuarialContributionsForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorxR
        '
        Me.PramDesc_sActuarialContributionsForecastVectorxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorg
        '
        Me.PramDesc_sActuarialContributionsForecastVectorg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorgR
        '
        Me.PramDesc_sActuarialContributionsForecastVectorgR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorTableBecomDisab
        '
        Me.PramDesc_sActuarialContributionsForecastVectorTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorTableNL
        '
        Me.PramDesc_sActuarialContributionsForecastVectorTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorTableDisab
        '
        Me.PramDesc_sActuarialContributionsForecastVectorTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorvalueSS
        '
        Me.PramDesc_sActuarialContributionsForecastVectorvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorgSS
        '
        Me.PramDesc_sActuarialContributionsForecastVectorgSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorInflation
        '
        Me.PramDesc_sActuarialContributionsForecastVectorInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectorcExtra
        '
        Me.PramDesc_sActuarialContributionsForecastVectorcExtra = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialContributionsForecastVectornpxd
        '
        Me.PramDesc_sActuarialContributionsForecastVectornpxd = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialnpxDependentForecastVector
        '
        Me.FunDesc_sActuarialnpxDependentForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxwedding
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchildlimit
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxpartner
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild1
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild2
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild3
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild4
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild4 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialnpxDependentForecastVectorxchild5
        '
        Me.PramDesc_sActuarialnpxDependentForecastVectorxchild5 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVector
        '
        Me.FunDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates
        '
        Me.PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVector
        '
        Me.FunDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates
        '
        Me.PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVector
        '
        Me.FunDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates
        '
        Me.PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVector
        '
        Me.FunDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates
        '
        Me.PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialEndSalaryAssuranceCashFlows
        '
        Me.FunDesc_sActuarialEndSalaryAssuranceCashFlows = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsx
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd
        '
        Me.PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialCashFlows
        '
        Me.FunDesc_sActuarialCashFlows = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowscR
        '
        Me.PramDesc_sActuarialCashFlowscR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsc
        '
        Me.PramDesc_sActuarialCashFlowsc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowscSS
        '
        Me.PramDesc_sActuarialCashFlowscSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowscExpen
        '
        Me.PramDesc_sActuarialCashFlowscExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsSalary
        '
        Me.PramDesc_sActuarialCashFlowsSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsx
        '
        Me.PramDesc_sActuarialCashFlowsx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxR
        '
        Me.PramDesc_sActuarialCashFlowsxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsg
        '
        Me.PramDesc_sActuarialCashFlowsg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsgR
        '
        Me.PramDesc_sActuarialCashFlowsgR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsTableBecomDisab
        '
        Me.PramDesc_sActuarialCashFlowsTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsTableNL
        '
        Me.PramDesc_sActuarialCashFlowsTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsTableDisab
        '
        Me.PramDesc_sActuarialCashFlowsTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsvalueSS
        '
        Me.PramDesc_sActuarialCashFlowsvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsgSS
        '
        Me.PramDesc_sActuarialCashFlowsgSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsisval
        '
        Me.PramDesc_sActuarialCashFlowsisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsForward
        '
        Me.PramDesc_sActuarialCashFlowsForward = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsTableDep
        '
        Me.PramDesc_sActuarialCashFlowsTableDep = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsInflation
        '
        Me.PramDesc_sActuarialCashFlowsInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsPercSalNestEgg
        '
        Me.PramDesc_sActuarialCashFlowsPercSalNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxwedding
        '
        Me.PramDesc_sActuarialCashFlowsxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxchildlimit
        '
        Me.PramDesc_sActuarialCashFlowsxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxpartner
        '
        Me.PramDesc_sActuarialCashFlowsxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxchild1
        '
        Me.PramDesc_sActuarialCashFlowsxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxchild2
        '
        Me.PramDesc_sActuarialCashFlowsxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsxchild3
        '
        Me.PramDesc_sActuarialCashFlowsxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialCashFlowsMultipleDecrement
        '
        Me.FunDesc_sActuarialCashFlowsMultipleDecrement = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementcR
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementcR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementc
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementcSS
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementcSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementcExpen
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementcExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementSalary
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementx
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxR
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementg
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementgR
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementgR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableNL
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementgSS
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementgSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementisval
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementForward
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementForward = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementTableDep
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementTableDep = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementInflation
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementPercSalNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxwedding
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxpartner
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchild1
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchild2
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialCashFlowsMultipleDecrementxchild3
        '
        Me.PramDesc_sActuarialCashFlowsMultipleDecrementxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRANDqxDependentForecastVector
        '
        Me.FunDesc_sActuarialRANDqxDependentForecastVector = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorTableChanceOfBecomingDisabled = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorTableNormalLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorTableDisabledLife = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorx
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxRetirement = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorisval
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorLifeTableDependent = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxwedding
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxpartner
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild1
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild2
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild3
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild4
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxchild4 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDqxDependentForecastVectorxchild5
        '
        Me.PramDesc_sActuarialRANDqxDependentForecastVectorxchild5 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialRANDCashFlows
        '
        Me.FunDesc_sActuarialRANDCashFlows = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowscR
        '
        Me.PramDesc_sActuarialRANDCashFlowscR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsc
        '
        Me.PramDesc_sActuarialRANDCashFlowsc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowscSS
        '
        Me.PramDesc_sActuarialRANDCashFlowscSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowscExpen
        '
        Me.PramDesc_sActuarialRANDCashFlowscExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsSalary
        '
        Me.PramDesc_sActuarialRANDCashFlowsSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsx
        '
        Me.PramDesc_sActuarialRANDCashFlowsx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxR
        '
        Me.PramDesc_sActuarialRANDCashFlowsxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsg
        '
        Me.PramDesc_sActuarialRANDCashFlowsg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsgR
        '
        Me.PramDesc_sActuarialRANDCashFlowsgR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsTableBecomDisab
        '
        Me.PramDesc_sActuarialRANDCashFlowsTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsTableNL
        '
        Me.PramDesc_sActuarialRANDCashFlowsTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsTableDisab
        '
        Me.PramDesc_sActuarialRANDCashFlowsTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsvalueSS
        '
        Me.PramDesc_sActuarialRANDCashFlowsvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsgSS
        '
        Me.PramDesc_sActuarialRANDCashFlowsgSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsisval
        '
        Me.PramDesc_sActuarialRANDCashFlowsisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsForward
        '
        Me.PramDesc_sActuarialRANDCashFlowsForward = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsTableDep
        '
        Me.PramDesc_sActuarialRANDCashFlowsTableDep = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsInflation
        '
        Me.PramDesc_sActuarialRANDCashFlowsInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsPercSalNestEgg
        '
        Me.PramDesc_sActuarialRANDCashFlowsPercSalNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxwedding
        '
        Me.PramDesc_sActuarialRANDCashFlowsxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxchildlimit
        '
        Me.PramDesc_sActuarialRANDCashFlowsxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxpartner
        '
        Me.PramDesc_sActuarialRANDCashFlowsxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxchild1
        '
        Me.PramDesc_sActuarialRANDCashFlowsxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxchild2
        '
        Me.PramDesc_sActuarialRANDCashFlowsxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialRANDCashFlowsxchild3
        '
        Me.PramDesc_sActuarialRANDCashFlowsxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialBenefitsLiability
        '
        Me.FunDesc_sActuarialBenefitsLiability = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilitycR
        '
        Me.PramDesc_sActuarialBenefitsLiabilitycR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityc
        '
        Me.PramDesc_sActuarialBenefitsLiabilityc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilitycSS
        '
        Me.PramDesc_sActuarialBenefitsLiabilitycSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilitycExpen
        '
        Me.PramDesc_sActuarialBenefitsLiabilitycExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilitySalary
        '
        Me.PramDesc_sActuarialBenefitsLiabilitySalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityx
        '
        Me.PramDesc_sActuarialBenefitsLiabilityx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxR
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityg
        '
        Me.PramDesc_sActuarialBenefitsLiabilityg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilitygR
        '
        Me.PramDesc_sActuarialBenefitsLiabilitygR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityTableBecomDisab
        '
        Me.PramDesc_sActuarialBenefitsLiabilityTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityTableNL
        '
        Me.PramDesc_sActuarialBenefitsLiabilityTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityTableDisab
        '
        Me.PramDesc_sActuarialBenefitsLiabilityTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityvalueSS
        '
        Me.PramDesc_sActuarialBenefitsLiabilityvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilitygSS
        '
        Me.PramDesc_sActuarialBenefitsLiabilitygSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityisval
        '
        Me.PramDesc_sActuarialBenefitsLiabilityisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityForward
        '
        Me.PramDesc_sActuarialBenefitsLiabilityForward = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityTableDep
        '
        Me.PramDesc_sActuarialBenefitsLiabilityTableDep = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityInflation
        '
        Me.PramDesc_sActuarialBenefitsLiabilityInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg
        '
        Me.PramDesc_sActuarialBenefitsLiabilityPercSalNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxwedding
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxchildlimit
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxpartner
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxchild1
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxchild2
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxchild2 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityxchild3
        '
        Me.PramDesc_sActuarialBenefitsLiabilityxchild3 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'FunDesc_sActuarialBenefitsLiabilityMultipleDecrement
        '
        Me.FunDesc_sActuarialBenefitsLiabilityMultipleDecrement = New AddinExpress.MSO.ADXExcelFunctionDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementc = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementcExpen = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementSalary = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementx = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgR = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableBecomDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableNL = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDisab = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementvalueSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementgSS = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementisval = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementForward = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementTableDep = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementInflation = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementPercSalNestEgg = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxwedding = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchildlimit = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxpartner = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
        '
        'PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1
        '
        Me.PramDesc_sActuarialBenefitsLiabilityMultipleDecrementxchild1 = New AddinExpress.MSO.ADXExcelParameterDescriptor(Me.components)
    End Sub

End Class
