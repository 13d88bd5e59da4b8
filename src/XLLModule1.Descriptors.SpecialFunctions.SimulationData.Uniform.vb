' Declares, in one part of the partial XLLModule1 class derived from ADXXLLModule, the Add-in
' Express descriptor fields for a group of worksheet functions: error, gamma and beta special
' functions, accessors for stored simulation data, and uniform-distribution functions. Each
' function descriptor is named FunDesc_ plus the function name, and its parameter descriptors
' reuse that name with the parameter name appended, so a function and its arguments can be matched
' by prefix. The fields hold Nothing until code assigns them, and WithEvents lets handlers attach
' through Handles clauses.
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports office = Microsoft.Office.Core
Imports excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Drawing
Imports Extreme.Mathematics

Partial Public Class XLLModule1
    Inherits ADXXLLModule
#Region "SAFE Declarations"

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause or assignment refers to them by
    ''' name, so renaming a field means updating every such reference in the class.
    ''' </summary>
    Friend WithEvents PramDesc_sComplementaryErrorFunctionx As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The inverse error and inverse complementary error functions each take one argument, so each
    ''' has a single parameter descriptor with the suffix x.
    ''' </summary>
    Friend WithEvents FunDesc_sInverseErrorFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sInverseErrorFunctionx As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sInverseComplementaryErrorFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sInverseComplementaryErrorFunctionx As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' Gamma and its logarithmic variant are separate descriptors, each with its own x parameter,
    ''' and the Ln suffix comes before the parameter name in PramDesc_sGammaFunctionLnx.
    ''' </summary>
    Friend WithEvents FunDesc_sGammaFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGammaFunctionx As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGammaFunctionLn As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGammaFunctionLnx As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The beta function declares two parameter descriptors, a and b.
    ''' </summary>
    Friend WithEvents FunDesc_sBetaFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sBetaFunctiona As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sBetaFunctionb As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The incomplete beta function adds x to the a and b parameters that sBetaFunction uses,
    ''' giving three parameter descriptors.
    ''' </summary>
    Friend WithEvents FunDesc_sIncompleteBetaFunction As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sIncompleteBetaFunctiona As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sIncompleteBetaFunctionb As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sIncompleteBetaFunctionx As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The incomplete gamma function declares two parameters, a and x.
    ''' </summary>
    Friend WithEvents FunDesc_sIncompleteGamma As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sIncompleteGammaa As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sIncompleteGammax As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' Each simulation-data function from here through sGetSimulationDataSelectedCol has its own
    ''' SimNumber parameter descriptor, so none of them shares a field with another function.
    ''' </summary>
    Friend WithEvents FunDesc_sGetSimulationDataSelectedSample As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedSampleSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedSampleSampleNumber As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The range, sheet, workbook, time and elapsed-time accessors take only SimNumber.
    ''' </summary>
    Friend WithEvents FunDesc_sGetSimulationRange As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationRangeSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGetSimulationSheet As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationSheetSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGetSimulationWorkbook As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationWorkbookSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGetSimulationTime As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationTimeSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGetSimulationElapsedTime As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationElapsedTimeSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' Selecting one element takes row and column numbers plus a FromSample and ToSample pair, five
    ''' parameter descriptors in all.
    ''' </summary>
    Friend WithEvents FunDesc_sGetSimulationDataSelectedElement As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedElementSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedElementRowNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedElementColNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedElementFromSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedElementToSample As AddinExpress.MSO.ADXExcelParameterDescriptor


    ''' <summary>
    ''' The full-sample, row and column accessors reuse the FromSample and ToSample pair, and the
    ''' row and column variants add RowNumber or ColNumber.
    ''' </summary>
    Friend WithEvents FunDesc_sGetSimulationDataFullSample As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataFullSampleSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataFullSampleFromSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataFullSampleToSample As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGetSimulationDataSelectedRow As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedRowSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedRowRowNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedRowFromSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedRowToSample As AddinExpress.MSO.ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sGetSimulationDataSelectedCol As AddinExpress.MSO.ADXExcelFunctionDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedColSimNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedColColNumber As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedColFromSample As AddinExpress.MSO.ADXExcelParameterDescriptor

    Friend WithEvents PramDesc_sGetSimulationDataSelectedColToSample As AddinExpress.MSO.ADXExcelParameterDescriptor


#End Region


    ''' <summary>
    ''' The uniform-distribution descriptors use the short type names made available by Imports
    ''' AddinExpress.MSO, so they are the same types as the fully qualified fields above.
    ''' </summary>
    Friend WithEvents FunDesc_sPDF_Uniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sPDF_Uniformx As ADXExcelParameterDescriptor


    Friend WithEvents FunDesc_sCDF_Uniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sCDF_Uniformx As ADXExcelParameterDescriptor


    ''' <summary>
    ''' The inverse function names its single parameter probability rather than x.
    ''' </summary>
    Friend WithEvents FunDesc_sINV_Uniform As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sINV_Uniformprobability As ADXExcelParameterDescriptor

    ''' <summary>
    ''' sRAND_Uniform has no parameter descriptor, while sRAND_Uniform_RanLuxFastest takes one Seed
    ''' parameter.
    ''' </summary>
    Friend WithEvents FunDesc_sRAND_Uniform As ADXExcelFunctionDescriptor
    Friend WithEvents FunDesc_sRAND_Uniform_RanLuxFastest As ADXExcelFunctionDescriptor
    Friend WithEvents PramDesc_sRAND_Uniform_RanLuxFastestSeed As ADXExcelParameterDescriptor


End Class
