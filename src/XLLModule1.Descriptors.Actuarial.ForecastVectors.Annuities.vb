' Declares the descriptor fields through which this Add-in Express XLL module describes its
' actuarial worksheet functions to Excel. Each function gets an ADXExcelFunctionDescriptor, and
' its arguments get ADXExcelParameterDescriptor fields listed after it. A field name is FunDesc_
' or PramDesc_, then the function name, then the argument name for parameters, so that prefix is
' how a parameter field is matched to its function. The fields are Friend and WithEvents, so any
' code of this class in the same assembly can assign them and handle their events with Handles
' clauses.
Imports AddinExpress.MSO
Imports AddinExpress.XL

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region " You can modify the code of this module using the code editor "

    ''' <summary>
    ''' These five parameters of the nqxnqix vector function use the three-table layout that the
    ''' npxnpix groups below repeat: chance of becoming disabled, normal life, disabled life, then x
    ''' and isval.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialnqxnqixVectorTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnqxnqixVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnqxnqixVectorTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnqxnqixVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnqxnqixVectorisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The npx and qxnpx forecast vectors each take one table, given by number, name or range,
    ''' followed by x.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialnpxForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialnpxForecastVectorTableNumberOrNameOrRange As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialqxnpxForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialqxnpxForecastVectorTableNumberOrNameOrRange As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialqxnpxForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This group has the same five parameter names in the same order as the nqxnqix group above.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialnpxnpixForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixForecastVectorTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixForecastVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixForecastVectorTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixForecastVectorisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The multiple-decrement variant keeps the npxnpix parameter list unchanged, so a parameter
    ''' field added or reordered in one group leaves the other as it was.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialnpxnpixMultipleDecrementForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxnpixMultipleDecrementForecastVectorisval As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The forecast-vector form takes xnow, xevent and begin, while the plain vector form at the
    ''' next function has only xevent and begin.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialdummyForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialdummyForecastVectorxnow As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialdummyForecastVectorxevent As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialdummyForecastVectorbegin As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialdummyVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialdummyVectorxevent As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialdummyVectorbegin As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The x function and the x forecast vector are separate descriptors, so each is set up on its
    ''' own.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialx As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents FunDesc_sActuarialxForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialxForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' These are the same xnow and xevent names as the dummy forecast vector, with a value argument
    ''' in place of begin.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialvalueForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialvalueForecastVectorxnow As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialvalueForecastVectorxevent As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialvalueForecastVectorvalue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The accrued-interest forecast vector has one parameter, a yield vector.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialAccruedinterestForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialAccruedinterestForecastVectoryieldVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The present-value and future-value annuity-certain functions share four parameters in one
    ''' order: forward vector, n, payment at end of year and annuity growth rate.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialAnnuityCertainPresentValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainPresentValueForwardVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainPresentValuen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainPresentValuePaymentEndOfYear As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainPresentValueAnnuityGrowthRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialAnnuityCertainFutureValue As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainFutureValueForwardVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainFutureValuen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainFutureValuePaymentEndOfYear As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityCertainFutureValueAnnuityGrowthRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The annuity liability takes the annuity-certain parameters with a normal-life table and an
    ''' age inserted between the forward vector and n.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialAnnuityLiability As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityLiabilityForwardVector As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityLiabilityTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityLiabilityAge As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityLiabilityn As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityLiabilityPaymentEndOfYear As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialAnnuityLiabilityAnnuityGrowthRate As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' No parameter field in this file starts with the AnnuityCashFlows name.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialAnnuityCashFlows As AddinExpress.MSO.ADXExcelFunctionDescriptor

#End Region

End Class
