' Builds two worksheet reports, one for an arbitrage pricing theory (APT) fit and one for a
' capital asset pricing model (CAPM) fit, laid out from fixed cell offsets. Each report opens a
' new named sheet, writes labels and the caller's inputs, and enters worksheet formulas that call
' the sFIT and sExpectedReturn functions. The formulas point at the cell addresses captured as the
' layout goes. The sheet therefore recalculates when the user edits the rate, index returns or
' asset number cells. Both methods move a single range cursor by relative offsets, so the order of
' the steps sets every cell's position.
Imports System.ComponentModel
Imports System.Math
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports SAFE.SAFEGeneric
Imports SAFE.SAFEMatrix
Imports SAFE.ReferenceManagement
Imports SAFE.FinancialMath
Imports SAFE.GeneralFunctions
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic

Partial Public Class AddinModule
    Inherits ADXAddinModule

#Region "Paper Reports"


    ''' <summary>
    ''' Lays out the APT sheet: parameters at D6:D7, index expected-return inputs at D12, an asset
    ''' selector at D13 with its expected return at D14, and the sAPT_FIT block from C18. The
    ''' address arguments go into formulas as written, so they must be valid references as seen from
    ''' the new sheet.
    ''' </summary>
    Public Sub cReportAPT(ByVal AssetNamesAddress As String,
                         ByVal AssetReturnsAddress As String,
                         ByVal ExplanatoryIndexNamesAddress As String,
                         ByVal ExplanatoryIndexReturnsAddress As String,
                         ByVal RiskFreeRate As Double,
                         ByVal PercentualExplained As Double)

        Dim ReportWindow As Excel.Window = Nothing
        ' Row and column step for the next Offset, counted from the top-left cell of the current
        ' block.
        Dim ReportRow As Integer = 0
        Dim ReportColumn As Integer = 0
        ' Height and width of the next block; Cells(ExtraRows, ExtraColumns) is its far corner.
        Dim ExtraRows As Integer = 1
        Dim ExtraColumns As Integer = 1
        Dim LocalRange As Excel.Range = Nothing
        Dim LocalFullAddressRange As Excel.Range = Nothing
        ' Stays at Cells(1,1), so calling Range(FromCellRange, ToCellRange) on the cursor gives a
        ' block of ExtraRows by ExtraColumns anchored at the cursor's top-left cell.
        Dim FromCellRange As Excel.Range = Nothing
        Dim ToCellRange As Excel.Range = Nothing
        Dim ActiveWs As Excel.Worksheet = Nothing
        Dim RiskFreeRateAddress As String = Nothing
        Dim PercentualExplainedAddress As String = Nothing
        Dim ParametersBetaAddress As String = Nothing
        Dim AssetExpectedReturnAddress As String = Nothing
        Dim ExplanatoryIndexExpectedReturnsAddress As String = Nothing
        Dim AssetNameAddress As String = Nothing
        Dim AssetSelectionAddress As String
        Dim NAssets As Integer
        Dim NExplanatoryIndex As Integer
        ' Asset number first written into the selector cell; 1 picks the first row of fitted
        ' values below the header row.
        Dim AssetSelected As Integer = 1

        ' Any failure below shows one message box and leaves the sheet as far as it was built.
        Try
            ' Create the new group of worksheets.
            cNewWorksheetWithName("APT")
            ' Window and sheet are read after cNewWorksheetWithName, relying on the new sheet
            ' being the active one.
            ReportWindow = ExcelApp.ActiveWindow
            ReportWindow.DisplayGridlines = False
            ActiveWs = ExcelApp.ActiveSheet()

            ' Column width
            ActiveWs.Columns("A:B").ColumnWidth = 2.5
            ' Narrow A:B and a 21-wide C give a margin, with the labels in C and the values from
            ' D.
            ActiveWs.Columns("C").ColumnWidth = 21

            ' Activate the first report cell
            LocalRange = ExcelApp.Range("A1")
            ' The cursor starts at A1, and each later position is reached only by adding offsets
            ' to the previous one.
            FromCellRange = ExcelApp.Cells(1, 1)

            ' Report Title
            ReportRow = 1
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)

            ' From A1, an offset of (1,1) puts the title in B2.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "ARBITRAGE PRICING THEORY"
            cFormatRange_ReportTitle1()

            ' Parameters
            ReportRow = 2
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' From B2, an offset of (2,1) reaches C4, where the label column begins.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "PARAMETERS:"
            cFormatRange_Heading1()

            ReportRow = 2
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' C6: label; its value goes in the cell to the right.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Risk free rate:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' D6 holds the risk free rate; its absolute address, for example $D$6, goes into the
            ' expected-return formula later.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = RiskFreeRate
            cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"
            RiskFreeRateAddress = LocalRange.Address

            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (1,-1) returns to column C on the next row, so this label is C7 and its
            ' value is D7.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Minimum percentual explained by principal components:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = PercentualExplained
            cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"
            ' The D7 address feeds sAPT_FIT, so editing D7 refits the betas.
            PercentualExplainedAddress = LocalRange.Address


            ' Expected returns
            ReportRow = 2
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (2,-1) from D7 gives the heading in C9.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "ASSET EXPECTED RETURN:"
            cFormatRange_Heading1()


            LocalFullAddressRange = cGetRangeFullAddress(ExplanatoryIndexNamesAddress)
            ' The larger dimension counts the index names, so three names in either a row or a
            ' column give 3.
            NExplanatoryIndex = Max(LocalFullAddressRange.Rows.Count, LocalFullAddressRange.Columns.Count)
            ReportRow = 3
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (3,0) puts this label in C12, leaving row 11 free for the index-name
            ' header written at the end.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Explanatory index expected returns:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = NExplanatoryIndex
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            ' Row of NExplanatoryIndex input cells from D12; with 3 indices this is D12:F12, and
            ' every cell starts at 0.
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = 0
            cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"
            ExplanatoryIndexExpectedReturnsAddress = LocalRange.Address

            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' The offset moves the whole D12:F12 block, and re-anchoring at its top-left cell
            ' makes it 1×1 again, at C13.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Asset:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_InputValue1(True)
            ' D13 is the asset selector; it stays empty until the beta block exists, and then it
            ' is set to AssetSelected.
            AssetNameAddress = LocalRange.Address


            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Asset expected return:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' D14 receives only formatting here; its formula is written after the beta block
            ' because it needs that block's address.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"


            ' Betas
            ReportRow = 2
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (2,-1) from D14 gives the heading in C16.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "ASSETS BETAS:"
            cFormatRange_Heading1()


            LocalFullAddressRange = cGetRangeFullAddress(AssetNamesAddress)
            ' The asset count uses the same rule, the larger of the row and column counts of the
            ' name range.
            NAssets = Max(LocalFullAddressRange.Rows.Count, LocalFullAddressRange.Columns.Count)

            ReportRow = 2
            ReportColumn = 0
            ' The block is one row and one column larger than assets × indices; with 4 assets and
            ' 3 indices it is C18:F22.
            ExtraRows = NAssets + 1
            ExtraColumns = NExplanatoryIndex + 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' Entered as a single array formula across the whole block, so the block can only be
            ' edited or cleared as a unit.
            LocalRange.FormulaArray = "=sAPT_FIT(" & ExplanatoryIndexReturnsAddress & "," & ExplanatoryIndexNamesAddress & "," & AssetReturnsAddress & "," & AssetNamesAddress & "," & PercentualExplainedAddress & ")"
            cFormatRange_InputLabel1(True)
            ParametersBetaAddress = LocalRange.Address

            ReportRow = 0
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = NExplanatoryIndex + 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' Offset (0,0) keeps C18, and the block is cut to the block's first row, C18:F18, for
            ' header formatting.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_InputLabel2(True)

            ReportRow = 1
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            AssetSelectionAddress = LocalRange.Value

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = NAssets
            ExtraColumns = NExplanatoryIndex
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' From C19, an offset of (0,1) gives the NAssets × NExplanatoryIndex body of the fit,
            ' D19:F22 in the example.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_ParameterValue1(True)

            ' The cursor jumps back to D13 by its saved address rather than by an offset, so
            ' everything after it is placed relative to the selector.
            LocalRange = ExcelApp.Range(AssetNameAddress)
            LocalRange.Select()
            LocalRange.Value = AssetSelected
            AssetSelectionAddress = LocalRange.Address

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' E13 shows column 1 of the block row just past the header for the chosen asset; for
            ' example, =sMxGetElement($C$18:$F$22,$D$13+1,1) reads row 2 when D13 is 1.
            LocalRange.Formula = "=sMxGetElement(" & ParametersBetaAddress & "," & AssetSelectionAddress & "+1,1)"
            cFormatRange_ParameterValue1(True)

            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' D14 passes the risk free rate, the chosen asset's values and D12:F12. With D13 = 1
            ' and 3 indices, sMxGetSubMatrix receives 2, 2, 2 and 3+1, which covers columns 2 to 4
            ' of that asset's row.
            LocalRange.Formula = "=sAPT_ExpectedReturn(" & RiskFreeRateAddress & ",sMxGetSubMatrix(" & ParametersBetaAddress & "," & AssetSelectionAddress & "+1," & AssetSelectionAddress & "+1,2, " & NExplanatoryIndex & "+1)," & ExplanatoryIndexExpectedReturnsAddress & ")"
            cFormatRange_ParameterValue1(True)

            ReportRow = -3
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = NExplanatoryIndex
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (-3,0) from D14 reaches D11, the blank row kept above the index
            ' expected-return inputs.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' The array formula copies columns 2 to NExplanatoryIndex+1 of the block's first row
            ' into D11, above the matching input cells.
            LocalRange.FormulaArray = "=sMxGetSubMatrix(" & ParametersBetaAddress & ",1,1,2, " & NExplanatoryIndex & "+1)"
            cFormatRange_InputLabel1(True)

            'Activate the C2 cell in the report worksheet.
            LocalRange = ExcelApp.Range("C2")
            ' The report ends with C2 selected.
            LocalRange.Select()

        Catch ex As Exception
            ' An unexpected error occurred.
            MsgBox("An unexpected error occurred while building the report: " & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            'Release the COM references created and acquired by the code.
            If (Not IsNothing(LocalRange)) Then Marshal.ReleaseComObject(LocalRange)
            ' The Finally block runs after both success and error, releasing whatever object each
            ' variable holds at that moment; a variable that is still Nothing is skipped.
            If (Not IsNothing(LocalFullAddressRange)) Then Marshal.ReleaseComObject(LocalFullAddressRange)
            If (Not IsNothing(FromCellRange)) Then Marshal.ReleaseComObject(FromCellRange)
            If (Not IsNothing(ToCellRange)) Then Marshal.ReleaseComObject(ToCellRange)
            If (Not IsNothing(ActiveWs)) Then Marshal.ReleaseComObject(ActiveWs)
            If (Not IsNothing(ReportWindow)) Then Marshal.ReleaseComObject(ReportWindow)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the CAPM sheet with the same cursor scheme as cReportAPT: the rate in D6, market
    ''' expected return in D10, asset selector in D11, its expected return in D12, and an (N+1)×2
    ''' sCAPM_FIT block from C16.
    ''' </summary>
    Public Sub cReportCAPM(ByVal AssetNamesAddress As String, ByVal AssetReturnsAddress As String, ByVal MarketReturnsAddress As String, ByVal RiskFreeRate As Double)
        Dim ReportWindow As Excel.Window = Nothing
        Dim ReportRow As Integer = 0
        Dim ReportColumn As Integer = 0
        Dim ExtraRows As Integer = 1
        Dim ExtraColumns As Integer = 1
        Dim LocalRange As Excel.Range = Nothing
        Dim LocalFullAddressRange As Excel.Range = Nothing
        Dim FromCellRange As Excel.Range = Nothing
        Dim ToCellRange As Excel.Range = Nothing
        Dim ActiveWs As Excel.Worksheet = Nothing
        Dim RiskFreeRateAddress As String = Nothing
        Dim ParametersBetaAddress As String = Nothing
        Dim AssetNameAddress As String = Nothing
        Dim AssetExpectedReturnAddress As String = Nothing
        Dim AssetSelectionAddress As String
        Dim MarketExpectedReturnAddress As String = Nothing
        Dim N As Integer
        ' Written into the selector cell D11 once the beta block exists.
        Dim AssetSelected As Integer = 1

        Try
            ' Create the new group of worksheets.
            cNewWorksheetWithName("CAPM")
            ' The window and sheet belong to the sheet just created by cNewWorksheetWithName.
            ReportWindow = ExcelApp.ActiveWindow
            ReportWindow.DisplayGridlines = False
            ActiveWs = ExcelApp.ActiveSheet()

            ' Column width
            ActiveWs.Columns("A:B").ColumnWidth = 2.5
            ActiveWs.Columns("C").ColumnWidth = 21

            ' Activate the first report cell
            LocalRange = ExcelApp.Range("A1")
            FromCellRange = ExcelApp.Cells(1, 1)

            ' Report Title
            ReportRow = 1
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)

            ' Same start as the APT report: title in B2, then PARAMETERS in C4 and the risk free
            ' rate label in C6.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "CAPITAL ASSET PRICING MODEL"
            cFormatRange_ReportTitle1()

            ' Parameters
            ReportRow = 2
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "PARAMETERS:"
            cFormatRange_Heading1()

            ReportRow = 2
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Risk free rate:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = RiskFreeRate
            Call cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"
            ' The $D$6 address feeds both sCAPM_FIT and sCAPM_ExpectedReturn, so the betas and the
            ' expected return both follow edits to D6.
            RiskFreeRateAddress = LocalRange.Address

            ' Expected returns
            ReportRow = 2
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' Without the percentage row of the APT report, this heading lands one row higher, in
            ' C8.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "ASSET EXPECTED RETURN:"
            cFormatRange_Heading1()

            ReportRow = 2
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (2,0) reaches C10.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Market expected return:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' D10 is seeded with 0.1, shown as 10.0 %; it is an editable input for
            ' sCAPM_ExpectedReturn.
            LocalRange.Value = 0.1
            cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"
            MarketExpectedReturnAddress = LocalRange.Address


            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' C11 label; D11 to its right is the asset selector.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Asset:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_InputValue1(True)
            ' The captured D11 address is used later by the selector formulas.
            AssetNameAddress = LocalRange.Address


            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "Asset expected return:"
            cFormatRange_InputLabel1(True)

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            ' D12 gets only formatting now; its formula follows the beta block.
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_InputValue1(True)
            LocalRange.NumberFormat = "0.0 %"

            ' Betas
            ReportRow = 2
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' An offset of (2,-1) from D12 gives the heading in C14.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            LocalRange.Value = "ASSETS BETAS:"
            cFormatRange_Heading1()

            LocalFullAddressRange = cGetRangeFullAddress(AssetNamesAddress)
            ' N is the larger dimension of the asset-name range, so the names may run down or
            ' across.
            N = Max(LocalFullAddressRange.Rows.Count, LocalFullAddressRange.Columns.Count)

            ReportRow = 2
            ReportColumn = 0
            ' A two-column block with one extra row; with 4 assets it is C16:D20.
            ExtraRows = N + 1
            ExtraColumns = 2
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' A single array formula spans the whole block, with the risk free rate cell passed as
            ' its first argument.
            LocalRange.FormulaArray = "=sCAPM_FIT(" & RiskFreeRateAddress & "," & MarketReturnsAddress & "," & AssetReturnsAddress & "," & AssetNamesAddress & ")"
            Call cFormatRange_InputLabel1(True)
            ParametersBetaAddress = LocalRange.Address

            ReportRow = 0
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 2
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' C16:D16 is the block's first row, formatted as the header.
            cFormatRange_InputLabel2(True)

            ReportRow = 1
            ReportColumn = 0
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            AssetSelectionAddress = LocalRange.Value

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = N
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            ' D17 down for N rows (D17:D20 with 4 assets) is the value column formatted as
            ' parameters.
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            cFormatRange_ParameterValue1(True)

            ' Return to D11 by address and seed it with 1, so the formulas below read the first
            ' asset.
            LocalRange = ExcelApp.Range(AssetNameAddress)
            LocalRange.Select()
            LocalRange.Value = AssetSelected
            AssetSelectionAddress = LocalRange.Address

            ReportRow = 0
            ReportColumn = 1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' E11 takes column 1 of block row D11+1, skipping the header row.
            LocalRange.Formula = "=sMxGetElement(" & ParametersBetaAddress & "," & AssetSelectionAddress & "+1,1)"
            cFormatRange_ParameterValue1(True)

            ReportRow = 1
            ReportColumn = -1
            ExtraRows = 1
            ExtraColumns = 1
            ToCellRange = ExcelApp.Cells(ExtraRows, ExtraColumns)
            LocalRange = LocalRange.Offset(ReportRow, ReportColumn)
            LocalRange = LocalRange.Range(FromCellRange, ToCellRange)
            LocalRange.Select()
            ' D12 gets its beta from column 2 of the same row, for example
            ' sMxGetElement($C$16:$D$20,$D$11+1,2). Unlike the APT report, the method ends with
            ' D12 still selected.
            LocalRange.Formula = "=sCAPM_ExpectedReturn(" & RiskFreeRateAddress & "," & MarketExpectedReturnAddress & ",sMxGetElement(" & ParametersBetaAddress & "," & AssetSelectionAddress & "+1,2))"
            cFormatRange_ParameterValue1(True)

        Catch ex As Exception
            ' An unexpected error occurred.
            MsgBox("An unexpected error occurred while building the report: " & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            'Release the COM references created and acquired by the code.
            If (Not IsNothing(LocalRange)) Then Marshal.ReleaseComObject(LocalRange)
            ' The cleanup matches cReportAPT and runs after both success and error.
            If (Not IsNothing(LocalFullAddressRange)) Then Marshal.ReleaseComObject(LocalFullAddressRange)
            If (Not IsNothing(FromCellRange)) Then Marshal.ReleaseComObject(FromCellRange)
            If (Not IsNothing(ToCellRange)) Then Marshal.ReleaseComObject(ToCellRange)
            If (Not IsNothing(ActiveWs)) Then Marshal.ReleaseComObject(ActiveWs)
            If (Not IsNothing(ReportWindow)) Then Marshal.ReleaseComObject(ReportWindow)
        End Try

    End Sub

#End Region

End Class
