' Builds a Mean-CVaR portfolio report on a new worksheet by moving one range cursor down and
' across the sheet from the active cell, writing labels, input values and worksheet formulas one
' block at a time. The input cells (long-only flag, significance level, risk-free rate, scale,
' last-return setting) are written first, and their absolute addresses are kept so that later
' formulas reference those cells rather than the passed values. From ReturnsSeriesAddress it then
' builds per-asset mean and CVaR rows, four weight rows (user, minimum CVaR, tangency, equal
' weighted) and a ten-point efficient frontier. A CVaR/mean formula pair is copied down beside all
' fourteen weight rows, and the resulting column addresses feed cEfficientFrontierChart. Each step
' starts from the cursor position the previous step left, so moving or inserting a block means
' changing the offsets of every block after it.
Option Explicit On

Imports Microsoft.Office.Core
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop.Excel

Imports System.Runtime.InteropServices


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Portfolio"
#Region "Portfolio: Mean-CVaR Only"
    ''' <summary>
    ''' Writes the whole report in one pass. The asset count N is UBound(AssetNames) + 1, which
    ''' assumes a zero-based array. An empty array gives N = 0; Cells(1, 0) then fails at the first
    ''' N-wide block and the Catch ends the report there. ReturnsSeriesAddress is pasted verbatim
    ''' into every formula. Without a sheet name it resolves against the new Portfolio sheet. Unless
    ''' it is absolute, the copied formula rows would read shifted return ranges.
    ''' </summary>
    Public Sub cPortfolio_MeanCVaRFullReport(ByVal AssetNames() As String, ByVal SignificanceLevel As Double, ByVal ReturnsSeriesAddress As String, ByVal RiskFree As Double, ByVal LongOnly As Boolean, ByVal Scale As Double)
        ' Everything after this uses ExcelApp.ActiveWindow, ActiveSheet and ActiveCell, so it
        ' relies on the new sheet being active once this call returns.
        cNewWorksheetWithName("Portfolio")

        'Output
        Dim sNumber_Of_Assets As Integer
        ' lRow_Offset/lColumn_Offset move the cursor relative to its current top-left cell.
        ' lRow_Page/lColumn_Page give the height and width of the block anchored there.
        Dim lColumn_Offset As Integer
        Dim lRow_Offset As Integer
        Dim lRow_Page As Integer
        Dim lColumn_Page As Integer

        'Parameters
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Fixed reference to A1, used as the top-left corner argument when resizing the cursor
        ' with Range.Range.
        Dim oCellRange As Microsoft.Office.Interop.Excel.Range = Nothing
        ' The moving cursor. Each step reassigns it to the block just written, so its current
        ' value is the starting point for the next step.
        Dim oRange_Origin As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim oRange_Destination As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim oInterior As Microsoft.Office.Interop.Excel.Interior = Nothing
        Dim oBorders As Microsoft.Office.Interop.Excel.Borders = Nothing
        Dim oBorder As Microsoft.Office.Interop.Excel.Border = Nothing
        Dim oFont As Microsoft.Office.Interop.Excel.Font = Nothing
        Dim oWindow As Microsoft.Office.Interop.Excel.Window

        ' Each of these holds an address written by Range.Address. The default form is absolute
        ' ($D$28), so formulas that reference it keep pointing at the same cell after the
        ' copy-down below.
        Dim sReturnsAddress As String = Nothing
        Dim sSignificanceLevelAddress As String = Nothing
        Dim sBenchmarkAddress As String = Nothing
        Dim sRiskFreeAddress As String = Nothing
        Dim sLongOnlyAddress As String = Nothing
        Dim sScaleAddress As String = Nothing
        ' Address of the cell holding the text Default. The frontier formula takes this cell as
        ' its last argument.
        Dim sFirstReturnFrontierCellAddress As String = Nothing

        Dim sValor_CVAR_1 As String = Nothing
        Dim sValor_CVAR_Port As String = Nothing
        Dim sValor_Media_1 As String = Nothing
        Dim sValor_Media_Port As String = Nothing
        ' The only address taken in relative form (D42:F42, not $D$42:$F$42). That is what lets
        ' the copied CVaR/mean formulas follow each row's own weights.
        Dim sPorfolioWeightAddress As String = Nothing
        Dim sPorfolioReturnRangeAddress As String = Nothing
        Dim sPorfolioCVaRVariationAddress As String = Nothing
        Dim sPorfolioRiskRangeAddress As String = Nothing
        Dim sPorfolioEF_WeightRangeAddress As String = Nothing
        Dim sTangencyAddress As String = Nothing

        ' The sValor_* and sPorfolio*Range addresses are filled near the end from the copied
        ' formula columns and passed to the chart call.
        Dim sHistoricalReturnFrontierAddress As String = Nothing

        Dim sMeanAddress As String = Nothing

        'Output
        sNumber_Of_Assets = UBound(AssetNames) + 1
        lRow_Offset = 0
        lColumn_Offset = 0
        lRow_Page = 1
        lColumn_Page = 1


        ' An exception stops the layout at the step where it happens and is not passed on to the
        ' caller; the Finally block still releases the listed COM references.
        Try


            oWindow = ExcelApp.ActiveWindow
            ' Applies to the window of the sheet just created, which is why the new sheet must be
            ' active first.
            oWindow.DisplayGridlines = False
            oSheet = ExcelApp.ActiveSheet

            'Setting up column width

            oSheet.Columns("A:B").ColumnWidth = 2.5

            ' All positions below are relative to this cell. With A1 active and N = 3, the title
            ' lands in B2 and the frontier block in D46:F55.
            oRange_Origin = ExcelApp.ActiveCell 'Reference to the active cell (origin)
            oCellRange = ExcelApp.Cells(1, 1) 'Reference to cell A1 (cellrange)


            'PORTFOLIO REPORT

            'TITLE
            lRow_Offset = 1
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            ' Standard step used throughout: shift the cursor by the offsets, then resize it.
            ' Range.Range(A1, Cells(r, c)) called on a range is relative to that range, so it
            ' yields an r-by-c block at the cursor's top-left. For example, from D33 with (1, 4)
            ' it gives D33:G33.
            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            ' Each block is selected before its cFormatRange_* helper runs; those helpers take no
            ' range argument.
            oRange_Origin.Select()
            oRange_Origin.Value = "MEAN-CONDITIONAL VALUE AT RISK PORTFOLIO REPORT"
            cFormatRange_ReportTitle1()


            'EFFICIENT FRONTIER (HEADING)
            lRow_Offset = 2
            ' One row below the title and one column right of it (C4 when starting from A1).
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "EFFICIENT FRONTIER:"
            cFormatRange_Heading1()


            'PARAMETERS (HEADING)
            lRow_Offset = 21
            ' The 21-row jump leaves twenty empty rows between the EFFICIENT FRONTIER heading and
            ' PARAMETERS (rows 5 to 24 when starting from A1).
            lColumn_Offset = 0
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "PARAMETERS:"
            cFormatRange_Heading1()


            'LONG ONLY

            'Label
            lRow_Offset = 2
            ' Labels go in the heading's column (C27 from A1). Each value sits one column to the
            ' right, and each next label returns with a -1 column offset.
            lColumn_Offset = 0
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Long Only:"
            cFormatRange_InputLabel1(True)

            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' A Boolean written to a cell becomes TRUE/FALSE. The optimisation formulas read this
            ' cell, not the parameter, so the user can toggle it afterwards.
            oRange_Origin.Value = LongOnly
            cFormatRange_InputValue1(True)
            sLongOnlyAddress = oRange_Origin.Address()

            'Significance level

            'Label
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Significance Level:"
            cFormatRange_InputLabel1(True)


            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' Stored as a fraction; 0.05 displays as 5.0%.
            oRange_Origin.Value = SignificanceLevel
            cFormatRange_InputValue1(True)
            oRange_Origin.NumberFormat = "0.0%"
            sSignificanceLevelAddress = oRange_Origin.Address


            'RISK FREE

            'Label
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Risk Free:"
            cFormatRange_InputLabel1(True)


            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' Only the tangency formula and the chart call read this cell.
            oRange_Origin.Value = RiskFree
            cFormatRange_InputValue1(True)
            oRange_Origin.NumberFormat = "0.0%"
            sRiskFreeAddress = oRange_Origin.Address()

            'Scale

            'Label
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Scale:"

            cFormatRange_InputLabel1(True)

            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = Scale
            cFormatRange_InputValue1(True)
            ' The Mean row multiplies by this cell and the per-asset CVaR row scales the return
            ' series by it.
            sScaleAddress = oRange_Origin.Address()

            'Last return frontier
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Last return frontier:"
            cFormatRange_InputLabel1(True)

            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' The literal text Default is written as an editable input. The frontier formula
            ' passes this cell through unchanged, so whatever the user types here later is used on
            ' recalculation.
            oRange_Origin.Value = "Default"
            cFormatRange_InputValue1(True)
            sFirstReturnFrontierCellAddress = oRange_Origin.Address()


            'MAIN OUTPUT (VALUES AFFECTED BY THE FUNCTION)

            'ASSETS

            'Heading
            lRow_Offset = 2
            lColumn_Offset = 0
            lRow_Page = 1
            ' An N-wide block two rows below the last input value, one cell per asset (D33:F33 for
            ' N = 3).
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' A one-dimensional array assigned to a one-row range fills it left to right, so names
            ' must be in column order.
            oRange_Origin.Value = AssetNames
            cFormatRange_InputLabel1(True)


            'MEAN

            'Label
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Mean:"
            cFormatRange_InputLabel1(True)

            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' A single array formula spans the N cells. Its result is multiplied by the absolute
            ' scale cell, so each asset's mean follows the Scale input.
            oRange_Origin.FormulaArray = "=sMxMean(" & ReturnsSeriesAddress & ", TRUE)*" & sScaleAddress
            oRange_Origin.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1(True)
            sMeanAddress = oRange_Origin.Address()


            'CVAR

            'Label
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "CVaR:"
            oRange_Origin.NumberFormat = "0.0%"
            cFormatRange_InputLabel1(True)

            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' The significance cell enters as 1 minus its value: a 5% level passes 0.95. The
            ' return range is multiplied by the scale cell inside the formula.
            oRange_Origin.FormulaArray = "=sPortfolio_CVaRHistoricalIndividualAsset(" & ReturnsSeriesAddress & "*" & sScaleAddress & ",1-" & sSignificanceLevelAddress & ",1)"
            oRange_Origin.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1(True)
            ' This per-asset CVaR row and the Mean row are later given to the chart as the
            ' individual asset points.
            sPorfolioCVaRVariationAddress = oRange_Origin.Address()

            'PORTFOLIOS
            lRow_Offset = 3
            ' From the CVaR value block, down three rows and back to the label column (C38 from
            ' A1).
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "PORTFOLIOS:"
            cFormatRange_Heading1()

            'Portfolio weight heading

            'Label
            lRow_Offset = 2
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "WEIGHTS"


            'Format first row of the table
            lRow_Offset = 0
            lColumn_Offset = 0
            lRow_Page = 1
            ' Widens the cursor to N columns so the WEIGHTS heading format covers every asset
            ' column.
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()

            cFormatRange_InputLabel2(False)

            'Risk heading

            'Label
            lRow_Offset = 0
            ' Jumps past the N weight columns to the first column of the risk/return pair (G40 for
            ' N = 3).
            lColumn_Offset = sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "RISK & RETURN"

            cFormatRange_InputLabel2(True)

            'Format
            lRow_Offset = 0
            lColumn_Offset = 0
            lRow_Page = 1
            ' The risk/return heading covers two columns: CVaR then Mean.
            lColumn_Page = 2

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()

            cFormatRange_InputLabel2(False)

            'Asset Names heading
            lRow_Offset = 1
            ' Moves back N columns to the first weight column, so asset names sit directly above
            ' the weight rows.
            lColumn_Offset = -sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = AssetNames
            cFormatRange_InputLabel1(True)

            'Mean-CVaR

            'Label CVaR
            lRow_Offset = 0
            lColumn_Offset = sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "CVaR"
            cFormatRange_InputLabel1(True)

            'Label Mean
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Mean"
            cFormatRange_InputLabel1(True)

            'My Portfolio
            lRow_Offset = 1
            ' Back over the two risk/return columns and the N weight columns to the label column
            ' (C42 for N = 3).
            lColumn_Offset = -2 - sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "My Portfolio"
            cFormatRange_InputLabel1(True)

            'Value
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' User-entered weights start at zero in every asset cell.
            oRange_Origin.Value = 0
            cFormatRange_InputValue1(True)
            oRange_Origin.NumberFormat = "0.0%"
            sPorfolioWeightAddress = oRange_Origin.Address(RowAbsolute:=False, ColumnAbsolute:=False)

            'PortfolioCVaR
            lRow_Offset = 0
            lColumn_Offset = sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' Portfolio CVaR from the raw return range and this row's weights, with the same
            ' 1-minus-significance argument as the per-asset row.
            oRange_Origin.Formula = "=sPortfolio_CVaRHistorical(" & ReturnsSeriesAddress & "," & sPorfolioWeightAddress & ",1-" & sSignificanceLevelAddress & ",1)"
            cFormatRange_ParameterValue2(True)
            oRange_Origin.NumberFormat = "0.0%"

            'PortfolioReturn
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' Mean of the scaled per-asset means weighted by this row. The mean address is
            ' absolute and the weight address relative, so copies of this formula read their own
            ' row's weights against the same means.
            oRange_Origin.Formula = "=sPortfolio_Mean(" & sMeanAddress & "," & sPorfolioWeightAddress & ")"
            cFormatRange_ParameterValue2(True)
            oRange_Origin.NumberFormat = "0.0%"

            'OPTIMAL PORTFOLIOS
            lRow_Offset = 1
            ' Same move as for My Portfolio: back to the label column, one row down.
            lColumn_Offset = -2 - sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Minimum CVaR"
            cFormatRange_InputLabel1(True)

            'MinimumCVaR
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' Array formula returning N weights from the significance, returns and long-only
            ' cells; changing any of those cells recomputes the row.
            oRange_Origin.FormulaArray = "=sPortfolio_MeanCVaRMinimumCVaR(" & sSignificanceLevelAddress & "," & ReturnsSeriesAddress & "," & sLongOnlyAddress & ")"
            cFormatRange_ParameterValue1(True)
            oRange_Origin.NumberFormat = "0.0%"

            sBenchmarkAddress = oRange_Origin.Address

            'Tangent portfolio
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Tangency"
            cFormatRange_InputLabel1(True)

            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets


            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' Tangency weights also depend on the risk-free cell, which is its first argument.
            oRange_Origin.FormulaArray = "=sPortfolio_MeanCVaRTangency(" & sRiskFreeAddress & "," & sSignificanceLevelAddress & "," & ReturnsSeriesAddress & "," & sLongOnlyAddress & ")"
            cFormatRange_ParameterValue1(True)
            sTangencyAddress = oRange_Origin.Address()

            oRange_Origin.NumberFormat = "0.0%"

            'Equally weighted portfolio
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Equal Weighted"
            cFormatRange_InputLabel1(True)

            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 1
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' VB's / gives a Double, so N = 3 writes 0.3333 into each cell (33.3%). These are
            ' constants, not formulas.
            oRange_Origin.Value = 1 / sNumber_Of_Assets
            cFormatRange_ParameterValue1(True)
            sPorfolioEF_WeightRangeAddress = oRange_Origin.Address()
            oRange_Origin.NumberFormat = "0.0%"

            'EFFICIENT FRONTIER

            'Title + space + headings
            lRow_Offset = 1
            lColumn_Offset = -1
            lRow_Page = 1
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Value = "Efficient Frontier"
            cFormatRange_InputLabel1(True)

            lRow_Offset = 0
            lColumn_Offset = 0
            ' Ten rows for the frontier label column, matching the ten frontier portfolios below.
            lRow_Page = 10
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            cFormatRange_InputLabel1(False)

            'Function
            lRow_Offset = 0
            lColumn_Offset = 1
            lRow_Page = 10
            lColumn_Page = sNumber_Of_Assets

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' The literal 10 must match the ten-row block sized above. The later 14-row copy (4
            ' portfolio rows plus 10 frontier rows) and the 10-row chart ranges assume the same
            ' count.
            oRange_Origin.FormulaArray = "=sPortfolio_EfficientFrontierMeanCVaR(" & sSignificanceLevelAddress & "," & ReturnsSeriesAddress & "," & sLongOnlyAddress & ",10, " & sFirstReturnFrontierCellAddress & ")"
            cFormatRange_ParameterValue1(True)
            oRange_Origin.NumberFormat = "0.0%"
            sHistoricalReturnFrontierAddress = oRange_Origin.Address()

            'CVAR AND MEAN VALUES FOR GRAPH AND BAR CHART

            'CVAR
            lRow_Offset = -4
            ' From the frontier's top-left, up four rows and right N columns lands on My
            ' Portfolio's CVaR cell (G42 for N = 3). The 1-by-2 block copies its CVaR and Mean
            ' formulas.
            lColumn_Offset = sNumber_Of_Assets
            lRow_Page = 1
            lColumn_Page = 2

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            oRange_Origin.Copy()


            lRow_Offset = 0
            lColumn_Offset = 0
            lRow_Page = 14
            ' Pasting a one-row copy into a 14-by-2 block repeats it on every row: My Portfolio,
            ' Minimum CVaR, Tangency, Equal Weighted and the ten frontier rows. Relative weight
            ' references then shift to each row.
            lColumn_Page = 2

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            ' xlPasteAll also carries the number format and cell format down with the formulas.
            oRange_Origin.PasteSpecial(Paste:=XlPasteType.xlPasteAll, Operation:=XlPasteSpecialOperation.xlPasteSpecialOperationNone)


            'Address
            lRow_Offset = 0
            ' The whole 14-row CVaR column, G42:G55 for N = 3.
            lColumn_Offset = 0
            lRow_Page = 14
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            sValor_CVAR_Port = oRange_Origin.Address()


            'Mean
            lRow_Offset = 0
            ' One column right gives the matching 14-row Mean column, H42:H55.
            lColumn_Offset = 1
            lRow_Page = 14
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            sValor_Media_Port = oRange_Origin.Address()


            'Efficient frontier CVaR

            'Address
            lRow_Offset = 4
            ' Skips the four named portfolio rows to reach the frontier rows' CVaR column (G46:G55
            ' for N = 3).
            lColumn_Offset = -1
            lRow_Page = 10
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            sValor_CVAR_1 = oRange_Origin.Address()

            'Efficient frontier mean
            lRow_Offset = 0
            ' The frontier rows' Mean column, H46:H55 for N = 3.
            lColumn_Offset = 1
            lRow_Page = 10
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            sValor_Media_1 = oRange_Origin.Address()

            'Portfolios CVaR
            lRow_Offset = -4
            ' Back up four rows and left one column to the first four CVaR cells: the named
            ' portfolios only (G42:G45 for N = 3).
            lColumn_Offset = -1
            lRow_Page = 4
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            sPorfolioRiskRangeAddress = oRange_Origin.Address()

            'Portfolios mean
            lRow_Offset = 0
            ' The matching four Mean cells, H42:H45.
            lColumn_Offset = 1
            lRow_Page = 4
            lColumn_Page = 1

            oRange_Destination = ExcelApp.Cells(lRow_Page, lColumn_Page)
            oRange_Origin = oRange_Origin.Offset(lRow_Offset, lColumn_Offset)
            oRange_Origin = oRange_Origin.Range(oCellRange, oRange_Destination)
            oRange_Origin.Select()
            sPorfolioReturnRangeAddress = oRange_Origin.Address()


            ' ''FRONTIER LINE AND POINTS CHART
            cEfficientFrontierChart(sValor_CVAR_1, sValor_Media_1, sPorfolioRiskRangeAddress, sPorfolioReturnRangeAddress, sRiskFreeAddress, sPorfolioCVaRVariationAddress, sMeanAddress, AssetNames)
            ' These take no arguments and are called right after the chart is created, so they
            ' depend on whatever state that call leaves behind.
            cFormatGraphPlotAreaGrey()
            cFormatGraphAxisXInverseOrder()

            ''RETURN TO TOP LEFT ON THE CELL A1

            oRange_Origin = ExcelApp.Range("A1")
            oRange_Origin.Select()
            ' Setting CutCopyMode to 0 cancels the copy left active by the paste step.
            ExcelApp.CutCopyMode = 0


            ' Leaves the Try block; the Finally block still runs.
            Exit Sub

        Catch ex As Exception
        Finally
            ' At this point oRange_Origin refers to A1, the last range assigned to it.
            If Not IsNothing(oRange_Origin) Then Marshal.ReleaseComObject(oRange_Origin)
            If Not IsNothing(oCellRange) Then Marshal.ReleaseComObject(oCellRange)
            If Not IsNothing(oRange_Destination) Then Marshal.ReleaseComObject(oRange_Destination)
            If Not IsNothing(oSheet) Then Marshal.ReleaseComObject(oSheet)
            If Not IsNothing(oWindow) Then Marshal.ReleaseComObject(oWindow)
        End Try

    End Sub
#End Region

#End Region

End Class
