' Declares the Add-in Express descriptor fields that describe four utility-function worksheet
' formulas to Excel through this XLL module. Each function descriptor field is followed by the
' parameter descriptor fields for that function. Every group keeps the same order: a wealth or
' return value, a full-report string, a target wealth or return value, and then the function's own
' constants. Because the fields are declared WithEvents, Handles clauses in the partial class can
' bind to events these descriptor types raise, and assigning a new instance moves those handlers
' to it.
#Region "Imports"

Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO.Directory
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports SAFE.SAFEEngine
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Mathematics.Optimization
Imports Extreme.DataAnalysis
Imports Extreme.Mathematics.LinearAlgebra
Imports Microsoft.Office.Core
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows

#End Region

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

#Region "Automatically Generated Fields, Properties, and Methods"

    ''' <summary>
    ''' Function descriptor for the linear kinked downside utility; the next four fields are its
    ''' parameters.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_LinearKinkedDownside As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsideWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsideWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsideTargetWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' This last parameter of the group is named only by the suffix l, and it is the group's single
    ''' constant after the three shared parameters.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_LinearKinkedDownsidel As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Function descriptor for the mixed quadratic and linear kinked downside utility, which has
    ''' five parameters in total.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownside As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideTargetWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The q and l parameters follow the three shared ones, so this group carries two constants
    ''' where the previous group carries one.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsideq As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_MixedQuadraticAndLinearKinkedDownsidel As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' In the power linear kinked downside group, the two constants are named as a power constant
    ''' and a linear constant rather than by single letters.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownside As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideTargetWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsidePowerConstant As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_PowerLinearKinkedDownsideLinearConstant As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' Prospect theory is the largest group, with seven parameters: the three shared ones plus four
    ''' constants split into upside and downside pairs.
    ''' </summary>
    Friend WithEvents FunDesc_sPortfolio_UtilityFunction_ProspectTheory As AddinExpress.MSO.ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryWealthOrReturnOrWealthFullReportString As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryTargetWealthOrReturnValue As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The multiplier constants come first, with upside before downside.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryMultiplierConstantUpside As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryMultiplierConstantDownside As AddinExpress.MSO.ADXExcelParameterDescriptor
    ''' <summary>
    ''' The power constants follow, again with upside before downside, so their order mirrors the
    ''' multiplier pair above.
    ''' </summary>
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryPowerConstantUpside As AddinExpress.MSO.ADXExcelParameterDescriptor
    Friend WithEvents PramDesc_sPortfolio_UtilityFunction_ProspectTheoryPowerConstantDownside As AddinExpress.MSO.ADXExcelParameterDescriptor
#End Region

End Class
