' Declares the Add-in Express descriptor objects that describe actuarial Excel worksheet functions
' and their arguments, as fields of the XLLModule1 add-in module. Each ADXExcelFunctionDescriptor
' field is followed by ADXExcelParameterDescriptor fields whose names use that function's name as
' a prefix, so functions and their arguments can be matched by name. Nothing here creates or
' configures these objects, so each field stays Nothing until another part of this partial class
' assigns it. Because the fields are declared WithEvents, any Handles clause on them depends on
' the field keeping its exact name and its WithEvents modifier.
Imports AddinExpress.XL
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.CompilerServices
Imports SAFE.SAF.Constants
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports AddinExpress.MSO
Imports SAFE.SAFMisc
Imports SAFE.SAFGeneralToolkit
Imports SAFE.SAFEEngine
Imports Extreme.Mathematics
Imports Extreme.Data
Imports Extreme.Statistics
Imports Microsoft.Office.Core
Imports AddinExpress.RTD
Imports System.Data.OleDb

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Addin Express XLL Globals Auto-generated code. Do not change the content of this region outside of the region."

    ' The references of the components are added to this region  
#Disable Warning
    ''' <summary>
    ''' Parameter descriptors from here through the npxd field carry the
    ''' sActuarialContributionsForecastVector prefix, and each describes one worksheet argument.
    ''' Renaming one of these fields breaks every Handles clause or assignment that refers to it,
    ''' because WithEvents binds event handlers to the field by name.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorcExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorgR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorTableBecomDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorTableNL As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorTableDisab As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorvalueSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorgSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectorcExtra As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The npxd suffix appears again in the end-salary assurance parameter group below, so the two
    ''' functions share this argument name.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialContributionsForecastVectornpxd As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for sActuarialnpxDependentForecastVector. The nine parameter descriptors
    ''' after it share its name as a prefix: one normal-life table followed by eight x-prefixed
    ''' inputs.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialnpxDependentForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxwedding As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxchildlimit As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxpartner As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The five child parameters are numbered xchild1 through xchild5 and are declared as separate
    ''' fields, one descriptor per argument, not as an array.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxchild1 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxchild2 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxchild3 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxchild4 As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialnpxDependentForecastVectorxchild5 As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This function descriptor and the next three each pair with exactly one parameter descriptor,
    ''' the rate vector that the function takes as its only described argument.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSpotInterestRatesToDiscountFactorForecastVectorSpotInterestRates As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialForwardInterestRatesToSpotInterestRatesForecastVectorForwardInterestRates As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents FunDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialSpotInterestRatesToForwardInterestRatesForecastVectorSpotInterestRates As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The last single-argument pair takes forward interest rates and converts them to discount
    ''' factors, the same target as the spot-rate function above.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVector As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialForwardInterestRatesToDiscountFactorForecastVectorForwardInterestRates As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for sActuarialEndSalaryAssuranceCashFlows, followed by twelve parameter
    ''' descriptors that use its name as a prefix and spell out their argument names in full.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialEndSalaryAssuranceCashFlows As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsxRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthUntilRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsSalaryGrowthAfterRetirement As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableChanceOfBecomingDisabled As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableNormalLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsTableDisabledLife As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The contributions-forecast group has no parameter with this name, while this function
    ''' receives forward interest rates directly as an argument alongside inflation.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsForwardInterestRates As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsInflation As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsPercentageOfSalaryNestEgg As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialEndSalaryAssuranceCashFlowsnpxd As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for sActuarialCashFlows. Its nine parameters reuse the cExpen, Salary,
    ''' x, xR, g and gR suffixes from the contributions-forecast group and add cR, c and cSS before
    ''' them.
    ''' </summary>
    Friend WithEvents FunDesc_sActuarialCashFlows As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowscR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsc As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowscSS As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowscExpen As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsSalary As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsx As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsxR As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sActuarialCashFlowsg As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The #Disable Warning and #Enable Warning directives around these declarations suppress
    ''' compiler warnings only within that span, so warnings elsewhere in the class are still
    ''' reported.
    ''' </summary>
    Friend WithEvents PramDesc_sActuarialCashFlowsgR As AddinExpress.MSO.ADXExcelParameterDescriptor
#Enable Warning

#End Region

End Class
