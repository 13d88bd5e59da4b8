' Builds a Markowitz portfolio report on a worksheet: it writes the inputs (long-only flag,
' risk-free rate, asset names, means and covariance), then worksheet formulas for the asset
' standard deviations and for the minimum-variance, tangency, equal-weighted and ten
' efficient-frontier weight rows, with a risk and return pair for each row, and finally a chart.
' The layout is a chain of relative moves from the active cell. Each step offsets from the
' previous block's top-left corner and then resizes, so every later position depends on every
' earlier one. As each input block is written, its address is kept as a string and spliced into
' later formulas, so an input must be placed before any formula that refers to it. The COM objects
' still held in locals are released in the Finally block.
Imports Microsoft.Office.Core
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.Drawing

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "PORTFOLIO"

#Region "Markowitz optimal portfolios"
    ''' <summary>
    ''' AssetNames is treated as zero-based with n entries. MeanMatrix must fill a 1 x n block and
    ''' VarianceMatrix an n x n block, because each is assigned straight to a block of that size; by
    ''' Excel's array assignment, a smaller array leaves #N/A in the extra cells. LongOnly and
    ''' RiskFree reach the optimiser formulas only through their cells, so editing those cells later
    ''' changes every dependent result.
    ''' </summary>
    Public Sub cPortfolio_MeanVarianceFullReport(ByVal AssetNames() As String _
                                           , ByVal MeanMatrix(,) As Object _
                                           , ByVal VarianceMatrix(,) As Object _
                                           , ByVal RiskFree As Double _
                                           , ByVal LongOnly As Boolean)

        ' Everything below works through ExcelApp.ActiveSheet and ActiveCell, so it relies on this
        ' call leaving the report sheet active.
        cNewWorksheetWithName("Portfolio")

        ' This counts the entries of a zero-based array, e.g. names(0..2) gives 3. With no names,
        ' UBound is -1 and the count is 0, so the later Cells(1, 0) fails and control drops to the
        ' Catch, leaving the report partly built.
        Dim myCount As Integer = UBound(AssetNames) + 1
        ' ro and co are the row and column offsets from the current block's top-left cell; l and f
        ' are the height and width of the next block. All four are reset before every step.
        Dim ro As Integer = 0
        Dim co As Integer = 0
        Dim l As Integer = 1
        Dim f As Integer = 1
        ' myStartCell is always Cells(1,1) and myEndCell is Cells(l,f). Used as corners in
        ' mySelection.Range, they describe a block l rows by f columns anchored at mySelection's
        ' top-left cell.
        Dim mySelection As Excel.Range = Nothing
        Dim myStartCell As Excel.Range = Nothing
        Dim myEndCell As Excel.Range = Nothing
        Dim myInterior As Excel.Interior = Nothing
        Dim myBorders As Excel.Borders = Nothing
        Dim myBorder As Excel.Border = Nothing
        Dim myFont As Excel.Font = Nothing
        Dim myWS As Excel.Worksheet = Nothing
        ' These strings keep the addresses of blocks as they are written, so later formulas can
        ' refer to them. The default Address form is absolute (e.g. $D$34:$F$36), so these
        ' references stay fixed when formulas are copied.
        Dim myLongOnly As String = Nothing
        Dim myRiskfree As String = Nothing
        Dim myMVPMean As String = Nothing
        Dim myITL As String = Nothing
        Dim myMVPStdDeviation As String = Nothing
        Dim myMeanMatrix As String = Nothing
        Dim myVarianceMatrix As String = Nothing
        Dim myStdDeviation As String = Nothing
        Dim myPortfolioWeigths As String = Nothing
        Dim myMVPWeigths As String = Nothing
        Dim myEqWeighted As String = Nothing
        Dim myTngWeigths As String = Nothing
        Dim myEFWeigths As String = Nothing
        Dim myMeanRange As String = Nothing
        Dim myStdDeviationRange As String = Nothing
        Dim myETLRange As String = Nothing
        Dim myFRange As String = Nothing
        Dim myTngMean As String = Nothing
        Dim myTngStdDeviation As String = Nothing

        Dim myWin As Excel.Window = Nothing
        Try

            myWin = ExcelApp.ActiveWindow
            myWin.DisplayGridlines = False

            myWS = ExcelApp.ActiveSheet
            ' Columns A and B are narrowed because the report's labels start in column C, when the
            ' layout starts from A1.
            myWS.Columns("A:B").ColumnWidth = 2.5

            ' The first step moves one row and one column from the active cell. When that cell is
            ' A1, the title lands in B2, and the positions quoted below assume that start with
            ' three assets.
            mySelection = ExcelApp.ActiveCell
            myStartCell = ExcelApp.Cells(1, 1)
            ro = 1 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            ' Select() runs before every formatting helper call, and none of those helpers is
            ' passed a range.
            mySelection.Select()
            mySelection.Value = "MARKOWITZ PORTFOLIO REPORT"
            cFormatRange_ReportTitle1()

            ' The move (2,1) from B2 puts the heading at C4. The next move of 21 rows places
            ' PARAMETERS at C25, leaving C5:C24 empty.
            ro = 2 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "EFFICIENT FRONTIER:"
            cFormatRange_Heading1()


            ro = 21 : co = 0 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "PARAMETERS:"
            cFormatRange_Heading1()

            ' Each parameter row follows the same pattern: the label goes in column C, the move
            ' (0,1) goes to the value in column D, and the move (1,-1) returns to column C on the
            ' next row. Long Only therefore sits at C27/D27 and Risk Free at C28/D28.
            ro = 2 : co = 0 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Long Only:"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' The Boolean becomes a TRUE/FALSE cell. Its absolute address, e.g. $D$27, is the
            ' long-only argument of all three optimiser formulas.
            mySelection.Value = LongOnly
            cFormatRange_InputValue1(True)
            myLongOnly = mySelection.Address

            ro = 1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Risk Free:"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = RiskFree
            cFormatRange_InputValue1(True)
            ' This format shows a rate of 0.05 as 5.0%.
            mySelection.NumberFormat = "0.0%"
            myRiskfree = mySelection.Address

            ro = 1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Last return frontier:"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' The text cell D29 starts as "Default". Its address is passed as the last argument of
            ' the efficient-frontier formula, so a user edit there feeds straight into that
            ' formula.
            mySelection.Value = "Default"
            cFormatRange_InputValue1(True)
            myITL = mySelection.Address

            ' The move (2,0) from D29 gives D31, widened to n columns, and the 1-D names array
            ' fills that row left to right.
            ro = 2 : co = 0 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = AssetNames
            cFormatRange_InputLabel1(True)

            ro = 1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Mean:"
            cFormatRange_InputLabel1(True)

            ' Means occupy D32:F32, directly under the names, so each mean lines up with its
            ' asset's column.
            ro = 0 : co = 1 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = MeanMatrix
            mySelection.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1(True)
            myMeanMatrix = mySelection.Address

            ' The move (2,-1) goes to C34 and skips row 33 on purpose. That row gets the standard
            ' deviations, which can only be written after the covariance address exists.
            ro = 2 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Covariance:"

            ' The label column is stretched to n rows so its formatting covers every covariance
            ' row.
            ro = 0 : co = 0 : l = myCount : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            cFormatRange_InputLabel1(False)

            ' The covariance block is n x n, e.g. D34:F36 for three assets, with the same asset
            ' order as the names row.
            ro = 0 : co = 1 : l = myCount : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = VarianceMatrix
            mySelection.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1(True)
            myVarianceMatrix = mySelection.Address

            ' The move (-1,-1) goes back up to the skipped row 33, so the standard deviations sit
            ' between the means and the covariance.
            ro = -1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Std deviation:"
            mySelection.NumberFormat = "0.0%"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' The array formula takes the covariance diagonal (the variances) and raises it to the
            ' power 0.5. A variance of 0.04 gives 0.2, shown as 20.0%.
            mySelection.FormulaArray = "=sMxGetDiagonal(" & myVarianceMatrix & ",FALSE)^0.5"
            mySelection.NumberFormat = "0.0%"
            cFormatRange_ParameterValue1(True)
            myStdDeviation = mySelection.Address

            ' 3+n rows down from row 33 clears the covariance block plus two blank rows: row 39
            ' for n = 3.
            ro = 3 + myCount : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "PORTFOLIOS:"
            cFormatRange_Heading1()

            ' The header row is row 41. WEIGHTS labels the n weight columns D41:F41, and the move
            ' (0,n) reaches G41, where RISK & RETURN is formatted across G41:H41.
            ro = 2 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "WEIGHTS"

            ro = 0 : co = 0 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            cFormatRange_InputLabel2(False)

            ro = 0 : co = myCount : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "RISK & RETURN"
            cFormatRange_InputLabel2(True)

            ro = 0 : co = 0 : l = 1 : f = 2
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            cFormatRange_InputLabel2(False)

            ' The move (1,-n) returns to column D on row 42, putting asset names over the weight
            ' columns. Row 42 then takes "Std Deviation" in G and "Mean" in H.
            ro = 1 : co = -myCount : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = AssetNames
            cFormatRange_InputLabel1(True)

            ro = 0 : co = myCount : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Std Deviation"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Mean"
            cFormatRange_InputLabel1(True)

            ' The move -(2+n) undoes the n+2 columns stepped right since column C, giving C43 for
            ' the first portfolio row.
            ro = 1 : co = -(2 + myCount) : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "My Portfolio"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' Every weight cell starts at 0 for the user to fill in.
            mySelection.Value = 0
            cFormatRange_InputValue1(True)
            mySelection.NumberFormat = "0.0%"
            ' Address(False, False) gives a relative reference such as D43:F43, with no $ signs.
            ' When G43:H43 is pasted down later, each copy then reads its own row's weights, while
            ' the absolute mean and covariance references stay fixed.
            myPortfolioWeigths = mySelection.Address(False, False)

            ro = 0 : co = myCount : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' These are plain, non-array formulas, one per cell. This lets the copy-and-paste
            ' below adapt them row by row.
            mySelection.Formula = "=sPortfolio_StandardDeviation(" & myVarianceMatrix & "," & myPortfolioWeigths & ")"
            cFormatRange_ParameterValue2(True)
            mySelection.NumberFormat = "0.0%"
            ro = 0 : co = 1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Formula = "=sPortfolio_Mean(" & myMeanMatrix & "," & myPortfolioWeigths & ")"
            cFormatRange_ParameterValue2(True)
            mySelection.NumberFormat = "0.0%"

            ' The move (1, -(2+n)) returns from H43 to C44 for the next portfolio label.
            ro = 1 : co = -(2 + myCount) : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Minimum Variance"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' Minimum-variance weights depend only on the covariance and the long-only flag, and
            ' are entered as one array formula across D44:F44.
            mySelection.FormulaArray = "=sPortfolio_MarkowitzMinimumVariance(" & myVarianceMatrix & "," & myLongOnly & ")"
            cFormatRange_ParameterValue1(True)
            mySelection.NumberFormat = "0.0%"
            myMVPWeigths = mySelection.Address

            ro = 1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Tangency"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' Tangency weights use the risk-free cell, means, covariance and long-only flag, in
            ' D45:F45.
            mySelection.FormulaArray = "=sPortfolio_MarkowitzTangency(" & myRiskfree & "," & myMeanMatrix & "," & myVarianceMatrix & "," & myLongOnly & ")"
            cFormatRange_ParameterValue1(True)
            myTngWeigths = mySelection.Address
            mySelection.NumberFormat = "0.0%"

            ro = 1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Equal Weighted"
            cFormatRange_InputLabel1(True)

            ro = 0 : co = 1 : l = 1 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' Each weight cell gets 1/n; for example, three assets give 0.333 (33.3%) and four
            ' give 0.25 (25.0%).
            mySelection.Value = 1 / myCount
            cFormatRange_ParameterValue1(True)
            myEqWeighted = mySelection.Address
            mySelection.NumberFormat = "0.0%"

            ro = 1 : co = -1 : l = 1 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Value = "Efficient Frontier"
            cFormatRange_InputLabel1(True)

            ' The label cell is stretched to 10 rows, C47:C56, to span the frontier block written
            ' next.
            ro = 0 : co = 0 : l = 10 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            cFormatRange_InputLabel1(False)

            ro = 0 : co = 1 : l = 10 : f = myCount
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            ' The literal 10 (number of frontier points) must agree with the 10-row block, with l
            ' = 10 in the range captures below, and with the 14 = 4 + 10 rows of the paste.
            mySelection.FormulaArray = "=sPortfolio_EfficientFrontierMarkowitz(" & myMeanMatrix & "," & myVarianceMatrix & "," & myLongOnly & ",10, " & myITL & ")"
            cFormatRange_ParameterValue1(True)
            mySelection.NumberFormat = "0.0%"
            myEFWeigths = mySelection.Address

            ' The move (-4, n) from D47 lands on G43:H43, the My Portfolio risk and mean formulas,
            ' which are copied as the template for every portfolio row.
            ro = -4 : co = myCount : l = 1 : f = 2
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.Copy()
            ' Pasting into G43:H56 covers 14 rows: My Portfolio, Minimum Variance, Tangency, Equal
            ' Weighted and the ten frontier rows. The relative weights reference shifts to each
            ' row, e.g. D44:F44 on row 44.
            ro = 0 : co = 0 : l = 14 : f = 2
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            mySelection.PasteSpecial(Excel.XlPasteType.xlPasteAll, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone, , )

            ' G43:G56 is the Std Deviation column for all 14 rows, and H43:H56 is the Mean column.
            ro = 0 : co = 0 : l = 14 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            myMeanRange = mySelection.Address

            ro = 0 : co = 1 : l = 14 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            myStdDeviationRange = mySelection.Address

            ' The move (4,-1) from H43 gives G47:G56, the standard deviations of the ten frontier
            ' rows, and the next step takes their means, H47:H56.
            ro = 4 : co = -1 : l = 10 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            myETLRange = mySelection.Address

            ro = 0 : co = 1 : l = 10 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            myFRange = mySelection.Address

            ' The move (-4,-1) from H47 gives G43:G46, the standard deviations of the four single
            ' portfolios, and the next step takes their means, H43:H46.
            ro = -4 : co = -1 : l = 4 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            myTngMean = mySelection.Address

            ro = 0 : co = 1 : l = 4 : f = 1
            myEndCell = ExcelApp.Cells(l, f)
            mySelection = mySelection.Offset(ro, co)
            mySelection = mySelection.Range(myStartCell, myEndCell)
            mySelection.Select()
            myTngStdDeviation = mySelection.Address

            ' The chart receives the frontier and single-portfolio columns, the risk-free cell,
            ' the asset standard deviations and means, and the names. These must all be on the
            ' sheet before this call.
            cEfficientFrontierChart(myETLRange, myFRange, myTngMean, myTngStdDeviation, myRiskfree, myStdDeviation, myMeanMatrix, AssetNames)
            cFormatGraphPlotAreaGrey()

            ' Selecting A1 leaves the finished sheet scrolled to its top-left corner.
            mySelection = ExcelApp.Range("A1")
            mySelection.Select()

            ' This clears the copy mode left by the Copy() above.
            ExcelApp.CutCopyMode = False

        Catch
        Finally
            ' This block runs whether the layout finished or stopped early, releasing the COM
            ' references these locals hold at that point.
            If Not IsNothing(mySelection) Then
                Marshal.ReleaseComObject(mySelection)
            End If
            If Not IsNothing(myStartCell) Then
                Marshal.ReleaseComObject(myStartCell)
            End If
            If Not IsNothing(myEndCell) Then
                Marshal.ReleaseComObject(myEndCell)
            End If
            If Not IsNothing(myWS) Then
                Marshal.ReleaseComObject(myWS)
            End If
            If Not IsNothing(myWin) Then
                Marshal.ReleaseComObject(myWin)
            End If
        End Try
    End Sub

#End Region

#End Region

End Class
