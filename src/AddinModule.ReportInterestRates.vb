' Builds a worked-example report sheet in Excel for one of seven interest-rate models, chosen by
' the Model text. Each case creates a named worksheet and writes labels down column C, with sample
' inputs from column D rightwards. It then enters worksheet formulas that call the matching
' sInterestRates functions with the addresses of those input cells. One cursor range, FromRng, is
' moved with Offset and reshaped at every step, so where each block lands depends on all the moves
' before it. Addresses captured along the way feed later formulas. The Finally block releases the
' COM references still held in the local variables.
Option Explicit On

Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' INTEREST RATES = REPORT
    ''' </summary>
    Public Sub cReportInterestRates(ByVal Model As String, ByVal p1 As String, ByVal p2 As String, ByVal p3 As String, ByVal p4 As String, ByVal t1 As Double, ByVal t2 As Double)

        ' FromRng is the moving cursor. FromCell is always A1, and UpToRng is the cell at row
        ' FromCol, column UpToCol. FromRng.Range(FromCell, UpToRng) therefore reshapes the cursor
        ' into a block FromCol rows by UpToCol columns, anchored at the cursor's own top-left
        ' cell, because Range called on a range resolves its arguments relative to that range.
        ' DataRng holds the caller's source ranges in the curve-based cases.
        Dim FromCell As Excel.Range = Nothing, UpToRng As Excel.Range = Nothing, FromRng As Excel.Range = Nothing, DataRng As Excel.Range = Nothing, ws As Excel.Worksheet = Nothing
        Dim excelWindow As Excel.Window = Nothing
        ' These strings hold absolute A1 addresses without sheet names, such as "$D$7", taken from
        ' cells as they are filled. Later formulas splice them in as text, so a formula stays
        ' correct only while the layout keeps those inputs at the captured cells. The names do not
        ' always match the contents. In Vasicek and CIR, tm is the time-interval cell and delta_t
        ' the maturity cell. In HJM, delta_t is the interval cell and tm the maturity.
        Dim c_1 As String = Nothing, c1 As String = Nothing, tm As String = Nothing, tmc As String = Nothing, r0 As String = Nothing, delta_t As String = Nothing
        Dim c1_f1 As String = Nothing, c1_f2 As String = Nothing, c1_f3 As String = Nothing, c1_f4 As String = Nothing, c1_f5 As String = Nothing, c1_f6 As String = Nothing
        ' F1 is reused as the text of each single formula before it is assigned. F1_1 keeps the
        ' address of a fitted output block (HJM, cubic spline) that several later formulas read.
        ' range_tm and range_fc keep the address of the first cell or row of a simulated path,
        ' later stripped of dollar signs so that pasted copies shift.
        Dim F1 As String = Nothing, F1_1 As String = Nothing, range_tm As String = Nothing, range_fc As String = Nothing

        ' vTenor and vFC receive Range.Value of the ranges named by p2 and p1. For a multi-cell
        ' range Excel returns a 1-based two-dimensional array, and the UBound tests below depend
        ' on that. k counts tenors and sets the width of every tenor-aligned row. kc counts the
        ' columns of the curve data after any transpose.
        Dim vTenor As Object(,) = Nothing, vFC As Object(,) = Nothing, k As Integer = Nothing, kc As Integer = Nothing

        Dim tenorstr As String = Nothing, forwardrate As String = Nothing

        ' RowOffset and ColumnOffset are the move applied to the cursor's top-left cell. Despite
        ' their names, FromCol and UpToCol are the row count and column count of the block the
        ' cursor becomes, because they are passed to Cells(row, column). Every step sets all four
        ' before moving, so no step relies on values left by the previous one.
        Dim FromCol As Integer = 1, UpToCol As Integer = 1, RowOffset As Integer = 0, ColumnOffset As Integer = 0

        ' Any exception ends the build where it happens. The part of the sheet written so far
        ' stays in place, the error message is shown to the user, and the Finally block still runs.
        Try
            ' Model is matched exactly, including case and spaces, against seven labels. There is
            ' no Case Else, so any other text writes nothing, creates no sheet, and falls through
            ' to selecting C2 on whatever sheet is active. Every case repeats the same cycle: set
            ' offsets and size, build UpToRng, move, reshape, select, write, format.
            Select Case Model
                Case "Vasicek"

                    ' Everything after this writes through ExcelApp.ActiveWindow, ActiveSheet,
                    ' Range and Cells, which all resolve against whichever sheet is active once
                    ' cNewWorksheetWithName returns. The whole layout lands on that sheet.
                    Call cNewWorksheetWithName("Vasicek")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    ' DisplayGridlines is a window setting rather than a sheet setting, so it
                    ' affects the sheet shown in the active window at this moment.
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ' Columns A and B are narrowed to margins and column C is widened for the
                    ' labels that sit in it. Values and formulas start in column D.
                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    ' The cursor starts at A1 and FromCell stays at A1 for the whole case.
                    ' Offset(1,1) followed by a 1-by-1 reshape puts the title at B2.
                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    ' Reshaping to Range(A1, Cells(1,1)) keeps only the top-left cell of the moved
                    ' range. The cursor is therefore 1-by-1 again, whatever size the previous
                    ' block had. The same two lines precede every write in the file.
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    ' Select runs before each write and each format call. The cFormatRange helpers
                    ' are called with no range argument, so keep every Select immediately before
                    ' the helper that belongs to it when steps are moved or inserted.
                    FromRng.Select()
                    FromRng.Value = "VASICEK'S INTEREST RATE MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    ' From B2, Offset(2,1) lands on C4 for the section heading. All labels, input
                    ' rows and results below are placed by moves starting from this cell.
                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "PARAMETERS (FIT AND APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    'Time interval
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    ' From C4, Offset(2,0) gives C6, the first label row. Each label sits in
                    ' column C and its value one column to the right, in column D.
                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time interval historical short rates:"
                    Call cFormatRange_InputLabel1(True)

                    'Time interval
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D6 receives the caller's t1 as a plain value. Its address $D$6, captured
                    ' next as tm, is passed as the interval argument to the fit and random-rate
                    ' formulas. Moving this cell without recapturing the address would leave those
                    ' formulas pointing at the wrong input.
                    FromRng.Value = t1
                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    ' Offset(1,-1) steps one row down and back to column C. This is the move
                    ' between every label/value pair in the inputs block: here the label goes to
                    ' C7 and its value to D7.
                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Current interest rate:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Current interest rate
                    FromRng.Select()
                    ' The starting short rate is a fixed 0.05 typed into D7. r0 = $D$7 feeds the
                    ' zero-coupon, spot-yield and bond-price formulas and seeds the random path,
                    ' so a user edit to D7 flows through every dependent cell.
                    FromRng.Value = 0.05
                    Call cFormatRange_InputValue1(True)

                    r0 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Maturity defaults to 1/2, stored in D8 and captured as delta_t = $D$8. It is
                    ' the last argument of the zero-coupon and spot-yield formulas.
                    FromRng.Value = 1 / 2
                    Call cFormatRange_InputValue1(True)

                    delta_t = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    ' Both bond labels are written first, in C9 and C10. The cursor then goes back
                    ' up one row and right one column, so that both cash-flow rows start at D9.
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    ' Offset(-1,1) from C10 gives D9, and the 1-row-by-3-column reshape makes
                    ' D9:F9. A one-dimensional VB array assigned to a one-row range fills it left
                    ' to right, so 3, 3 and 100 land in D9, E9 and F9.
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Bond 2's row D10:F10 receives 0, 100, 0. Each column is one payment date
                    ' shared by both bonds, so this table must stay 2 rows by 3 columns to pair
                    ' with the time table below.
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    ' FromCol = 2 means two rows here. Offset(-1,0) returns to D9 and the reshape
                    ' covers D9:F10. One format call and one address ($D$9:$F$10, kept in c_1)
                    ' then treat both cash-flow rows as a single 2-by-3 block for the bond-price
                    ' formula.
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    ' The cursor is the 2-by-3 block at D9. Offset(2,-1) lands two rows below its
                    ' top-left and one column left, at C11, the row just after bond 2's cash
                    ' flows.
                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Both bonds pay at times 0.5, 1.0 and 1.5, one row each in D11:F11 and
                    ' D12:F12. These rows are column-aligned with the cash flows, so each amount
                    ' pairs with the time directly beneath it.
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    ' tmc = $D$11:$F$12, the 2-by-3 payment-time block. It is passed alongside c_1
                    ' to the bond-price formula, and the two blocks need the same shape.
                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    ' Offset(3,-1) from D11 gives C14, leaving row 13 blank before the
                    ' fitted-parameter heading.
                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FITTED MODEL PARAMETERS:"
                    Call cFormatRange_Heading1()

                    'Model parameters (FIT)
                    RowOffset = 2 'mean reversion, long term interest rate and volatility
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Labels in D16:F16 name the three fit results in the column order the fit
                    ' formula below fills them. The leading space in the first label is part of
                    ' its text.
                    FromRng.Value = {" Speed of mean reversion", "Long term interest rate", "Volatility"}
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Parameters:"
                    Call cFormatRange_InputLabel1(True)

                    'Model parameters (FIT)
                    RowOffset = 0 'mean reversion, long term interest rate and volatility
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' FormulaArray enters one array formula over D17:F17, so the three values
                    ' returned by the fit fill the three cells together. The cells can only be
                    ' edited or cleared as a group. p1 is spliced in as formula text. An address
                    ' without a sheet name would resolve on this new sheet, so p1 must name the
                    ' sheet that holds the historical rates.
                    FromRng.FormulaArray = "=sInterestRatesVasicek_FIT(" & p1 & "," & tm & ")"
                    Call cFormatRange_ParameterValue1(True)

                    ' c1 keeps the whole fitted row. The next three steps walk a 1-by-1 cursor
                    ' across D17, E17 and F17 to capture each parameter's own address for the
                    ' application formulas.
                    c1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    ' Offset(0,0) with a 1-by-1 reshape shrinks the three-cell block to its first
                    ' cell, D17, without moving it.
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'Mean reversion

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f2 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'Long term interest rate

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f3 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'Volatility

                    'Applications ZCB
                    RowOffset = 2
                    ' From F17, Offset(2,-3) goes two rows down and three columns left, to C19,
                    ' for the applications heading. The -3 undoes the two steps right across the
                    ' parameters plus one more into column C. Changing the number of parameters
                    ' therefore changes this offset.
                    ColumnOffset = -3
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Zero coupon bond
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The zero-coupon formula in D21 takes the three fitted cells D17, E17 and
                    ' F17, then the start rate $D$7 and the maturity $D$8. Its argument order
                    ' follows the capture order above.
                    F1 = "=sInterestRatesVasicek_PriceZeroCouponBond(" & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & r0 & "," & delta_t & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' D23 takes the same five arguments as D21, so the spot yield recomputes
                    ' whenever the fitted row, the rate in D7 or the maturity in D8 changes.
                    F1 = "=sInterestRatesVasicek_SpotYield(" & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & r0 & "," & delta_t & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Time
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time:"
                    Call cFormatRange_InputLabel1(True)

                    'time
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 4

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time
                    FromRng.Select()
                    ' The time row D25:G25 holds 0, t1, 2·t1 and 3·t1; with t1 = 0.25 that is 0,
                    ' 0.25, 0.5 and 0.75. These are plain numbers computed once in VB, so editing
                    ' D6 later does not update them. The four columns match the start cell plus
                    ' the three simulated steps written below.
                    FromRng.Value = {0, 1 * t1, 2 * t1, 3 * t1}
                    Call cFormatRange_InputLabel1(True)

                    'Random short term rate
                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Random short term rate:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random short term rate
                    FromRng.Select()
                    ' D26 gets the formula =$D$7 rather than the value, so the start of the path
                    ' follows any edit to the current rate.
                    FromRng.Formula = "=" & r0
                    Call cFormatRange_ParameterValue1(True)

                    range_tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    'Random short term rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random short term rate
                    FromRng.Select()
                    ' E26 gets the first random step. The previous rate appears as D26 with its
                    ' dollar signs removed by Replace, while the fitted parameters and the
                    ' interval $D$6 stay absolute. This mix of relative and absolute references is
                    ' what makes the paste below chain the path.
                    F1 = "=sInterestRatesVasicek_RAND(" & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & range_tm.Replace("$", "") & "," & tm & ")"
                    FromRng.Formula = F1

                    FromRng.Copy()

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()

                    ' Pasting E26's formula over E26:G26 shifts only the relative reference: F26
                    ' reads E26 and G26 reads F26. Each simulated rate therefore starts from the
                    ' one before it, while the parameters and $D$6 stay fixed. E26 is pasted onto
                    ' itself unchanged.
                    FromRng.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)

                    ' Ends copy mode so the copy marquee around E26 does not remain after the
                    ' sheet is built.
                    ExcelApp.CutCopyMode = False

                    Call cFormatRange_ParameterValue1(True)

                    'Applications
                    RowOffset = 3
                    ' The cursor is E26:G26. Offset(3,-2) moves to C29, so the prices label shares
                    ' its row with the price results and the bond names sit one row above.
                    ColumnOffset = -2
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    ' Offset(-1,1) from C29 gives D28:E28 for the two bond names, one per column,
                    ' lined up over the two values the price formula returns.
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices at t=0
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bonds prices
                    FromRng.Select()
                    ' A two-cell array formula in D29:E29. It passes the 2-by-3 cash flows, the
                    ' 2-by-3 times, the three fitted parameters and $D$7. The function has to
                    ' return one row of two values for the results to sit under Bond 1 and Bond 2.
                    F1 = "=sInterestRatesVasicek_PRICES(" & c_1 & "," & tmc & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & r0 & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

                ' CIR builds the same grid as the Vasicek case, cell for cell, using
                ' sInterestRatesCIR functions instead of the Vasicek ones. A layout change made in
                ' one case has to be repeated in the other, since each case writes its own cells.
                Case "CIR"

                    Call cNewWorksheetWithName("CIR")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "COX, INGERSOLL AND ROSS' INTEREST RATE MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "PARAMETERS (FIT AND APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    'Time interval
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time interval historical short rates:"
                    Call cFormatRange_InputLabel1(True)

                    'Time interval
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D6 = t1, captured as tm = $D$6. As in Vasicek, it is the interval passed to
                    ' the CIR fit and random-rate formulas.
                    FromRng.Value = t1
                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Current interest rate:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Current interest rate
                    FromRng.Select()
                    ' D7 = 0.05, captured as r0 = $D$7, the start rate for the zero-coupon, spot,
                    ' path and price formulas.
                    FromRng.Value = 0.05
                    Call cFormatRange_InputValue1(True)

                    r0 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D8 = 0.5, captured as delta_t = $D$8, the maturity passed last to the
                    ' zero-coupon and spot-yield formulas.
                    FromRng.Value = 1 / 2
                    Call cFormatRange_InputValue1(True)

                    delta_t = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Cash flows go to D9:F9 for bond 1 and D10:F10 for bond 2, both with three
                    ' payment columns.
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    ' The D9:F10 block is formatted once, and its address becomes c_1 for the CIR
                    ' price formula.
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FITTED MODEL PARAMETERS:"
                    Call cFormatRange_Heading1()

                    'Model parameters (FIT)
                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The third label reads "Sigma" here rather than "Volatility". The label row
                    ' D16:F16 still sits over the three fitted outputs.
                    FromRng.Value = {" Speed of mean reversion", "Long term interest rate", "Sigma"}
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Parameters:"
                    Call cFormatRange_InputLabel1(True)

                    'Model parameters (FIT)
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' A three-cell array formula in D17:F17. It reads p1 as the historical
                    ' short-rate range, which must be qualified with its sheet name for the same
                    ' reason as in Vasicek, and $D$6 as the interval.
                    FromRng.FormulaArray = "=sInterestRatesCIR_FIT(" & p1 & "," & tm & ")"
                    Call cFormatRange_ParameterValue1(True)

                    c1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'Mean reversion

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f2 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'Long term interest rate

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f3 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'Volatility

                    'Applications ZCB
                    RowOffset = 2
                    ' From F17, Offset(2,-3) reaches C19 for the applications heading, exactly as
                    ' in the Vasicek layout.
                    ColumnOffset = -3
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Zero coupon bond
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond for a given maturity (units of time) at a given spot rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D21 prices the zero-coupon bond from the fitted cells D17:F17, r0 and the
                    ' maturity $D$8, in that order.
                    F1 = "=sInterestRatesCIR_PriceZeroCouponBond(" & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & r0 & "," & delta_t & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' D23 takes the same arguments as D21, so both cells respond to the same
                    ' inputs.
                    F1 = "=sInterestRatesCIR_SpotYield(" & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & r0 & "," & delta_t & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Time
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time:"
                    Call cFormatRange_InputLabel1(True)

                    'time
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 4

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time
                    FromRng.Select()
                    ' D25:G25 holds 0, t1, 2·t1 and 3·t1 as fixed values, one column per path
                    ' point.
                    FromRng.Value = {0, 1 * t1, 2 * t1, 3 * t1}
                    Call cFormatRange_InputLabel1(True)

                    'Random short term rate
                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Random short term rate:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random short term rate
                    FromRng.Select()
                    ' D26 links to $D$7 by formula and becomes range_tm, the first point of the
                    ' simulated path.
                    FromRng.Formula = "=" & r0
                    Call cFormatRange_ParameterValue1(True)

                    range_tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    'Random short term rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random short term rate
                    FromRng.Select()
                    ' E26 reads the previous point D26 as a relative reference, so copies shift
                    ' along the row, while parameters and $D$6 stay absolute.
                    F1 = "=sInterestRatesCIR_RAND(" & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & range_tm.Replace("$", "") & "," & tm & ")"
                    FromRng.Formula = F1

                    FromRng.Copy()

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)


                    FromRng.Select()
                    ' Pasting over E26:G26 makes F26 depend on E26 and G26 on F26, forming a
                    ' three-step CIR path from D26.
                    FromRng.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)

                    ExcelApp.CutCopyMode = False

                    Call cFormatRange_ParameterValue1(True)

                    'Applications
                    RowOffset = 3
                    ColumnOffset = -2
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices at t=0
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bonds prices
                    FromRng.Select()
                    ' D29:E29 receives the two bond prices as one array formula. It uses c_1
                    ' ($D$9:$F$10), tmc ($D$11:$F$12), the three fitted cells and $D$7.
                    F1 = "=sInterestRatesCIR_PRICES(" & c_1 & "," & tmc & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & r0 & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

                ' The Svensson and Nelson–Siegel cases have no historical-rate inputs. The
                ' maturity sits directly under the heading, and the fit reads three caller ranges.
                ' Every block below therefore starts two rows higher than in Vasicek and CIR.
                Case "Svensson"

                    ' The sheet name matches the Model text here. In the Nelson and Siegel case
                    ' the sheet name drops the spaces and the "and".
                    Call cNewWorksheetWithName("Svensson")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "SVENSSON'S INTEREST RATE MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The heading mentions only applications, yet a fitted-parameter section still
                    ' follows further down.
                    FromRng.Value = "PARAMETERS (APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    'Time to maturity
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    ' D6 = 0.5 is the maturity, captured as tm = $D$6. Here it is the first
                    ' argument of the zero-coupon and spot-yield formulas, not the last.
                    FromRng.Value = 1 / 2
                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The label pair sits at C7:C8, so cash flows go to D7:F7 and D8:F8. The
                    ' 2-by-3 block D7:F8 becomes c_1.
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    ' c_1 = $D$7:$F$8 in this case, one row higher than in Vasicek because there
                    ' are no interval or rate inputs.
                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Payment times 0.5, 1.0 and 1.5 fill D9:F9 and D10:F10. The block D9:F10
                    ' becomes tmc.
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    ' Offset(3,-1) from D9 gives C12 for the fitted-parameter heading.
                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FITTED MODEL PARAMETERS:"
                    Call cFormatRange_Heading1()

                    'Model parameters (FIT)
                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    ' A 1-row-by-6-column reshape makes D14:I14 for the six parameter names,
                    ' matching the six-wide fit below.
                    UpToCol = 6

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {"beta0", "beta1", "beta2", "beta3", "tau1", "tau2"}
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Parameters:"
                    Call cFormatRange_InputLabel1(True)

                    'Model parameters (FIT)
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 6

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' A six-cell array formula over D15:I15. p1, p2 and p3 are spliced into the
                    ' formula as text, so each must be a reference, qualified with its sheet name,
                    ' that the formula parser accepts on this new sheet.
                    FromRng.FormulaArray = "=sInterestRatesSvensson_FIT(" & p1 & "," & p2 & "," & p3 & ")"
                    Call cFormatRange_ParameterValue1(True)

                    c1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The cursor then steps one column at a time, so the six parameters are
                    ' captured as $D$15, $E$15, $F$15, $G$15, $H$15 and $I$15, in the order of the
                    ' labels above.
                    c1_f1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta0

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f2 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta1

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f3 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta2

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f4 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta3

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f5 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'tau1

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f6 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'tau2

                    'Applications ZCB
                    RowOffset = 2
                    ' From I15, Offset(2,-6) goes back six columns to C17. The -6 equals five
                    ' steps across the parameters plus one into column C.
                    ColumnOffset = -6
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Zero coupon bond
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond for a given maturity (units of time) at a given spot rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D19's formula takes the maturity $D$6 first and then the six fitted cells
                    ' D15 to I15. This argument order differs from the short-rate models.
                    F1 = "=sInterestRatesSvensson_PriceZeroCouponBond(" & tm & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & c1_f4 & "," & c1_f5 & "," & c1_f6 & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' D21 takes the same seven arguments as D19, so both update together when the
                    ' maturity or the fit changes.
                    F1 = "=sInterestRatesSvensson_SpotYield(" & tm & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & c1_f4 & "," & c1_f5 & "," & c1_f6 & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Price bonds
                    RowOffset = 3
                    ' Offset(3,-1) from D21 gives C24 for the prices label. The bond names go to
                    ' D23:E23 and the prices to D24:E24.
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    'Price bonds
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bond prices
                    FromRng.Select()
                    ' A two-cell array formula. It passes c_1 ($D$7:$F$8), tmc ($D$9:$F$10) and
                    ' the six fitted cells, with no start rate, since this model takes none.
                    F1 = "=sInterestRatesSvensson_PRICES(" & c_1 & "," & tmc & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & c1_f4 & "," & c1_f5 & "," & c1_f6 & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

                ' Model is matched with spaces, "Nelson and Siegel". The layout follows the
                ' Svensson case with four fitted parameters instead of six.
                Case "Nelson and Siegel"

                    ' The sheet is named without spaces, unlike the Model text that selects this
                    ' case.
                    Call cNewWorksheetWithName("NelsonSiegel")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "NELSON & SIEGEL'S INTEREST RATE MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "PARAMETERS (APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    'Time to maturity
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    ' D6 = 0.5 is the maturity, captured as tm = $D$6, and is the first argument
                    ' of the zero-coupon and spot-yield formulas.
                    FromRng.Value = 1 / 2
                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Cash flows fill D7:F8, then times fill D9:F10, exactly as in the Svensson
                    ' case.
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FITTED MODEL PARAMETERS:"
                    Call cFormatRange_Heading1()

                    'Model parameters (FIT)
                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    ' A 1-row-by-4-column reshape puts the labels beta0, beta1, beta2 and tau in
                    ' D14:G14.
                    UpToCol = 4

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {"beta0", "beta1", "beta2", "tau"}
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Parameters:"
                    Call cFormatRange_InputLabel1(True)

                    'Model parameters (FIT)
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 4

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' A four-cell array formula in D15:G15, built from p1, p2 and p3 as text. It
                    ' returns the four parameters in label order.
                    FromRng.FormulaArray = "=sInterestRatesNelsonSiegel_FIT(" & p1 & "," & p2 & "," & p3 & ")"
                    Call cFormatRange_ParameterValue1(True)

                    c1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta0

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f2 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta1

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    c1_f3 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'beta2

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The fourth capture, $G$15, is the tau cell. The three before it are $D$15,
                    ' $E$15 and $F$15.
                    c1_f4 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False) 'tau

                    RowOffset = 2
                    ' From G15, Offset(2,-4) returns to C17 for the applications heading: three
                    ' steps across the parameters plus one into column C.
                    ColumnOffset = -4
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Zero coupon bond
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond for a given maturity (units of time) at a given spot rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D19 takes the maturity $D$6 and then the four fitted cells.
                    F1 = "=sInterestRatesNelsonSiegel_PriceZeroCouponBond(" & tm & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & c1_f4 & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' D21 mirrors D19's arguments, so the price and the yield stay on the same
                    ' inputs.
                    F1 = "=sInterestRatesNelsonSiegel_SpotYield(" & tm & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & c1_f4 & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Price bonds
                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    'Price bonds
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bond prices
                    FromRng.Select()
                    ' The bond prices in D24:E24 use c_1 ($D$7:$F$8), tmc ($D$9:$F$10) and the
                    ' four fitted cells.
                    F1 = "=sInterestRatesNelsonSiegel_PRICES(" & c_1 & "," & tmc & "," & c1_f1 & "," & c1_f2 & "," & c1_f3 & "," & c1_f4 & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)


                ' HJM reads a tenor list from p2 and a block of forward curves from p1. Every row
                ' tied to the tenors is k columns wide. The random part simulates whole forward
                ' curves, one row per time step, instead of single rates.
                Case "HJM"

                    Call cNewWorksheetWithName("HJM")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "HEATH, JARROW AND MORTON'S INTEREST RATE MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "PARAMETERS (FIT AND APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    'Time interval between forward curves
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time interval between forward curves:"
                    Call cFormatRange_InputLabel1(True)

                    'Time interval between forward curves
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D6 = t1 is the interval between curves, captured as delta_t = $D$6. It is
                    ' passed to the fit, the applications, and the simulation formulas.
                    FromRng.Value = t1
                    Call cFormatRange_InputValue1(True)

                    delta_t = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    ' ExcelApp.Range with an address that has no sheet name resolves against the
                    ' active sheet, which at this point is the new, empty HJM sheet. p2 and p1
                    ' must therefore name their source sheet. A malformed address raises an
                    ' exception and ends the build.
                    DataRng = ExcelApp.Range(p2)

                    vTenor = DataRng.Value

                    k = 0

                    ' UBound(vTenor) is the row count and UBound(vTenor, 2) the column count. A
                    ' 10×1 column gives k = 10 and is transposed. A 1×10 row gives k = 10 as it
                    ' stands. A 3×3 block goes to the Else branch, so k = 3. A single-cell p2
                    ' yields a scalar, not an array, and the cast fails.
                    If UBound(vTenor) > UBound(vTenor, 2) Then

                        k = UBound(vTenor)

                        ' The column case is passed to XLLContainer.Transpose, and the result is
                        ' stored back in vTenor, typed as a two-dimensional array. It is later
                        ' written into a 1-by-k row.
                        vTenor = XLLModule1.XLLContainer.Transpose(vTenor)

                    Else

                        k = UBound(vTenor, 2)

                    End If

                    DataRng = ExcelApp.Range(p1)
                    ' vFC is not reshaped. The loop below treats its rows as successive curves and
                    ' its columns as tenors, matching the k tenors in order.
                    vFC = DataRng.Value

                    ' VB array bounds are inclusive, so cwZ(k - 1) holds exactly k elements,
                    ' indexed 0 to k-1.
                    Dim cwZ(k - 1) As Object
                    ' nr is the index of the last row of the curve block, so the newest curve is
                    ' the one copied.
                    Dim nr As Integer = UBound(vFC, 1)

                    ' This copies the first k columns of that last row; for a 250×10 block with k
                    ' = 10, cwZ gets vFC(250,1) to vFC(250,10). If p1 has fewer than k columns,
                    ' the index goes out of range and the build stops with earlier cells already
                    ' written.
                    For i As Integer = 0 To k - 1
                        cwZ(i) = vFC(nr, i + 1)
                    Next

                    'Tenor
                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Tenor:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    ' UpToCol = k widens the block to the number of tenors; with k = 10 the tenor
                    ' row is D7:M7.
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Tenor
                    FromRng.Select()
                    ' After a transpose, vTenor is one row by k columns and fills D7 onwards. A
                    ' square p2 that was not transposed has more rows than the one-row target, so
                    ' only its first row is shown.
                    FromRng.Value = vTenor
                    Call cFormatRange_InputLabel1(True)

                    ' tenorstr is the absolute address of the tenor row, for example $D$7:$M$7. It
                    ' is passed to the fit, the applications, and the mirrored header further
                    ' down.
                    tenorstr = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Forward curve
                    FromRng.Select()
                    FromRng.Value = "Current forward curve:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Forward curve
                    FromRng.Select()
                    ' cwZ is a one-dimensional array, which Excel lays across the one-row block
                    ' starting at D8. The percent format after it shows the rates with four
                    ' decimals.
                    FromRng.Value = cwZ
                    Call cFormatRange_InputValue1(True)
                    FromRng.NumberFormat = "0.0000 %"

                    forwardrate = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    ' D9 = 0.5 is the maturity, captured as tm = $D$9, and is the first argument
                    ' of the zero-coupon and spot-yield formulas.
                    FromRng.Value = 1 / 2
                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Because of the extra tenor and curve rows, the cash flows sit at D10:F11
                    ' (c_1) and the times at D12:F13 (tmc), two rows lower than in Vasicek.
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Times 0.5, 1.0 and 1.5 go to D12:F12 and D13:F13. The block becomes tmc =
                    ' $D$12:$F$13.
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    ' Offset(3,-1) from D12 gives C15 for the fitted-results heading.
                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FITTED MODEL PARAMETERS:"
                    Call cFormatRange_Heading1()

                    'Model parameters (FIT)
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 5
                    ' The block is 5 rows by k+1 columns, anchored at C17 after Offset(2,0). With
                    ' k = 10 it spans C17:M21, the size the HJM fit formula is entered over.
                    UpToCol = k + 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    F1 = "=sInterestRatesHJM_FIT(" & p1 & "," & tenorstr & "," & delta_t & ")"
                    ' The fit reads p1, the tenor row and the interval $D$6 and spills into the
                    ' whole 5-by-(k+1) block. The block is styled as labels because its first row
                    ' and column act as headings for the inner part.
                    FromRng.FormulaArray = F1
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 4
                    ' Offset(1,1) moves to D18, and 4 rows by k columns select the inner part of
                    ' the fit, for example D18:M21 with k = 10. This part excludes the first row
                    ' and first column of the spilled block.
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    Call cFormatRange_ParameterValue1(True)
                    FromRng.NumberFormat = "0.0000 %"

                    ' F1_1 is that inner 4-by-k address. The zero-coupon, spot, simulation and
                    ' price formulas all read it instead of the full fit block.
                    F1_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    'Applications ZCB
                    RowOffset = 5
                    ' From D18, Offset(5,-1) reaches C23, one blank row below the 5-row fit block
                    ' that ends at row 21.
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Zero coupon bond
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond for a given maturity (units of time) at a given spot rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D25 passes the maturity $D$9, the inner fit block, the tenor row, the
                    ' current curve row and the interval $D$6, in that order.
                    F1 = "=sInterestRatesHJM_PriceZeroCouponBond(" & tm & "," & F1_1 & "," & tenorstr & "," & forwardrate & "," & delta_t & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' D27 takes the same five arguments as D25. Its percent format is set after
                    ' the helper so that the helper's formatting does not replace it.
                    F1 = "=sInterestRatesHJM_SpotYield(" & tm & "," & F1_1 & "," & tenorstr & "," & forwardrate & "," & delta_t & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)
                    FromRng.NumberFormat = "0.0000 %"

                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    ' Offset(2,0) from D27 gives D29. The 1-by-k block becomes a header row over
                    ' the simulated curves.
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    ' An array formula that equals the tenor row, so the header follows any edit
                    ' to D7 onwards instead of holding a copy.
                    FromRng.FormulaArray = "=" & tenorstr
                    Call cFormatRange_ParameterValue2(True)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    FromRng.Value = "t=0 (Current forward curve):"
                    Call cFormatRange_InputLabel1(True)

                    'Random
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    ' D30 onwards mirrors the current curve row by formula. Its address, range_fc,
                    ' is the starting curve of the simulation.
                    FromRng.FormulaArray = "=" & forwardrate
                    Call cFormatRange_ParameterValue1(True)

                    range_fc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)
                    FromRng.NumberFormat = "0.0000 %"

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    ' t1 is turned into text with the current culture, so t1 = 0.25 gives
                    ' "t=0.25(random forward curve):", or a comma decimal under some locales. The
                    ' labels for 2·t1 and 3·t1 follow in C32 and C33.
                    FromRng.Value = "t=" & t1 * 1 & "(random forward curve):"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    FromRng.Value = "t=" & t1 * 2 & "(random forward curve):"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    FromRng.Value = "t=" & t1 * 3 & "(random forward curve):"
                    Call cFormatRange_InputLabel1(True)
                    FromRng.NumberFormat = "0.0000 %"

                    ' From C33, Offset(-2,1) goes back up to D31, next to the first random-curve
                    ' label, and the cursor is widened to k columns.
                    RowOffset = -2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Random term structure
                    FromRng.Select()
                    ' The HJM random step reads range_fc with its dollar signs removed, so D30:M30
                    ' for k = 10 becomes a relative reference. The inner fit, the tenors and the
                    ' interval stay absolute.
                    F1 = "=sInterestRatesHJM_RAND(" & F1_1 & "," & tenorstr & "," & range_fc.Replace("$", "") & "," & delta_t & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)
                    FromRng.NumberFormat = "0.0000 %"

                    ' The copied one-row array formula is the template for the next two simulated
                    ' curves.
                    FromRng.Copy()

                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()

                    RowOffset = 0
                    ColumnOffset = 0
                    ' The first reshape only moves the cursor to D32. This reshape widens it to 2
                    ' rows by k columns, D32 onwards through row 33.
                    FromCol = 2
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()

                    ' Pasting a one-row array formula into two rows repeats it, with the relative
                    ' curve reference moving down one row per copy. Row 32 reads row 31 and row 33
                    ' reads row 32, so each curve evolves from the previous one.
                    FromRng.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAll, Operation:=Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)

                    ExcelApp.CutCopyMode = False

                    Call cFormatRange_ParameterValue1(True)
                    FromRng.NumberFormat = "0.0000 %"

                    'Applications
                    RowOffset = 5
                    ' From D32, Offset(5,-1) reaches C37 for the prices label. The names go to
                    ' D36:E36 and the prices to D37:E37.
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices at t=0
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bonds prices
                    FromRng.Select()
                    ' The HJM price formula receives c_1 ($D$10:$F$11), tmc ($D$12:$F$13), the
                    ' inner fit block, the tenors, the current curve and the interval.
                    F1 = "=sInterestRatesHJM_PRICES(" & c_1 & "," & tmc & "," & F1_1 & "," & tenorstr & "," & forwardrate & "," & delta_t & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

                ' The cubic spline case fits to caller-supplied tenors and bootstrapped spot
                ' yields. Its fit output is k rows tall, so every later block shifts down by k
                ' rows.
                Case "Cubic spline"


                    ' The sheet name has no space, unlike the Model text "Cubic spline".
                    Call cNewWorksheetWithName("CubicSpline")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "CUBIC SPLINE YIELD INTERPOLATION MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "PARAMETERS (FIT AND APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    ' Both source ranges are read while the new sheet is active, so p2 and p1 must
                    ' carry their sheet names for the values to come from the intended data.
                    DataRng = ExcelApp.Range(p2)

                    vTenor = DataRng.Value

                    k = 0

                    If UBound(vTenor) > UBound(vTenor, 2) Then

                        k = UBound(vTenor)

                        vTenor = XLLModule1.XLLContainer.Transpose(vTenor)

                    Else

                        k = UBound(vTenor, 2)

                    End If

                    DataRng = ExcelApp.Range(p1)
                    vFC = DataRng.Value

                    kc = 0

                    ' The yield data gets the same column-versus-row test as the tenors: a column
                    ' is transposed and kc takes its length, otherwise kc is its column count.
                    If UBound(vFC) > UBound(vFC, 2) Then

                        kc = UBound(vFC)

                        vFC = XLLModule1.XLLContainer.Transpose(vFC)

                    Else

                        kc = UBound(vFC, 2)

                    End If

                    'Tenor
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' From C4, Offset(2,0) reaches C6 for the tenor label, and the k tenors go to
                    ' D6 onwards.
                    FromRng.Value = "Tenor:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Tenor
                    FromRng.Select()
                    FromRng.Value = vTenor
                    Call cFormatRange_InputValue1(True)

                    tenorstr = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Spot curve
                    FromRng.Select()
                    ' The yield vector goes in row 7, right under the tenors, so each yield pairs
                    ' with the tenor in the same column.
                    FromRng.Value = "Bootstrapped spot yield vector:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Spot curve
                    FromRng.Select()
                    ' The row is k cells wide, set from the tenor count. If kc is larger, only the
                    ' first k yields appear. If kc is smaller, Excel fills the extra cells with
                    ' #N/A.
                    FromRng.Value = vFC
                    Call cFormatRange_InputValue1(True)

                    FromRng.NumberFormat = "0.0000 %"

                    ' forwardrate holds the address of the spot-yield row, for example $D$7:$H$7
                    ' with k = 5. It is the first argument of the spline fit.
                    forwardrate = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time to maturity
                    FromRng.Select()
                    ' The default maturity in D8 is vTenor(1,1), the first tenor listed, and tm =
                    ' $D$8 feeds the zero-coupon and spot formulas.
                    FromRng.Value = vTenor(1, 1)

                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Cash flows fill D9:F10, captured as c_1. Times then fill D11:F12, captured
                    ' as tmc, as in the Svensson layout.
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Both bonds pay at 0.5, 1.0 and 1.5 in D11:F12.
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    ' Offset(3,-1) from D11 gives C14 for the fitted-output heading.
                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FITTED MODEL PARAMETERS:"
                    Call cFormatRange_Heading1()

                    'Model parameters (FIT)
                    RowOffset = 2
                    ColumnOffset = 0
                    ' FromCol = k makes the block k rows tall and 6 columns wide, anchored at C16
                    ' after Offset(2,0). With k = 5 it spans C16:H20.
                    FromCol = k
                    UpToCol = 6

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The spline fit reads the yield row and the tenor row and spills into all k×6
                    ' cells as one array formula.
                    F1 = "=sInterestRatesCubicSpline_FIT(" & forwardrate & "," & tenorstr & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

                    ' F1_1 is the full k×6 block, including its first row, and is what the
                    ' zero-coupon, spot and price formulas read.
                    F1_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 0
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 6

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Reshaping to 1×6 at the same anchor restyles only C16:H16, the first row of
                    ' the fit output, as labels.
                    Call cFormatRange_InputLabel1(True)

                    'Applications ZCB
                    RowOffset = 2 + k
                    ' From C16, Offset(2+k,-1) goes k+2 rows down and one column left. With k = 5
                    ' the applications heading lands at B23, one column left of where the other
                    ' cases put it.
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Zero coupon bond
                    RowOffset = 2
                    ' Offset(2,1) from B23 gives C25 for the zero-coupon label when k = 5. The
                    ' value goes one column right, in D25.
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond for a given maturity (units of time) at a given spot rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' The spline zero-coupon formula needs only the maturity $D$8 and the fit
                    ' block F1_1.
                    F1 = "=sInterestRatesCubicSpline_PriceZeroCouponBond(" & tm & "," & F1_1 & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' The spot yield, two rows under the zero-coupon price, uses the same two
                    ' arguments.
                    F1 = "=sInterestRatesCubicSpline_SpotYield(" & tm & "," & F1_1 & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Price bonds
                    RowOffset = 3
                    ' Offset(3,-1) leads to the prices label. With k = 5 that is C30, with names
                    ' in D29:E29 and prices in D30:E30.
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    'Price bonds
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bond prices
                    FromRng.Select()
                    ' The bond-price array formula passes c_1, tmc and the fit block, with no
                    ' separate rate input.
                    F1 = "=sInterestRatesCubicSpline_PRICES(" & c_1 & "," & tmc & "," & F1_1 & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

                ' Flat forward has no fitting section. The bootstrapped forward row read from p1
                ' is passed directly to the application formulas, so the applications heading
                ' follows the inputs immediately.
                Case "Flat forward"

                    Call cNewWorksheetWithName("FlatForward")

                    'Turns off gridlines 
                    excelWindow = ExcelApp.ActiveWindow()
                    excelWindow.DisplayGridlines = False

                    ws = ExcelApp.ActiveSheet

                    ws.Columns("A:B").ColumnWidth = 2.5

                    ws.Columns("C").ColumnWidth = 21

                    FromRng = ExcelApp.Range("A1")
                    FromCell = ExcelApp.Cells(1, 1)
                    RowOffset = 1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "FLAT FORWARD YIELD INTERPOLATION MODEL "
                    Call cFormatRange_ReportTitle1()

                    RowOffset = 2
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "PARAMETERS (APPLICATIONS):"
                    Call cFormatRange_Heading1()

                    ' The tenors come from p2 and must carry their sheet name, since the new sheet
                    ' is active. A single-cell p2 cannot be cast to a two-dimensional array and
                    ' ends the build.
                    DataRng = ExcelApp.Range(p2)

                    vTenor = DataRng.Value

                    k = 0

                    If UBound(vTenor) > UBound(vTenor, 2) Then

                        k = UBound(vTenor)

                        vTenor = XLLModule1.XLLContainer.Transpose(vTenor)

                    Else

                        k = UBound(vTenor, 2)

                    End If

                    ' The forward yields come from p1 and get the same orientation test, with kc
                    ' holding their length.
                    DataRng = ExcelApp.Range(p1)
                    vFC = DataRng.Value

                    kc = 0

                    If UBound(vFC) > UBound(vFC, 2) Then

                        kc = UBound(vFC)

                        vFC = XLLModule1.XLLContainer.Transpose(vFC)

                    Else

                        kc = UBound(vFC, 2)

                    End If

                    'Tenor
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Tenor:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Tenor
                    FromRng.Select()
                    FromRng.Value = vTenor
                    Call cFormatRange_InputValue1(True)

                    tenorstr = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Forward curve
                    FromRng.Select()
                    ' The label sits at C7, and the forward yields go to D7 onwards, aligned under
                    ' the tenors in D6.
                    FromRng.Value = "Bootstrapped forward yield vector:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = k

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Interest rates
                    FromRng.Select()
                    ' The row is k cells wide. Extra yields beyond k are not shown, and missing
                    ' ones appear as #N/A.
                    FromRng.Value = vFC
                    Call cFormatRange_InputValue1(True)

                    FromRng.NumberFormat = "0.0000 %"

                    forwardrate = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Times
                    FromRng.Select()
                    FromRng.Value = "Time to maturity:"
                    Call cFormatRange_InputLabel1(True)

                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Times
                    FromRng.Select()
                    ' D8 defaults to the first tenor, vTenor(1,1), and becomes tm for the
                    ' zero-coupon and spot formulas.
                    FromRng.Value = vTenor(1, 1)

                    Call cFormatRange_InputValue1(True)

                    tm = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 1
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows bond 1
                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows bond 2
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Cash flows fill D9:F10 (c_1) and times fill D11:F12 (tmc), as in the spline
                    ' case.
                    FromRng.Value = {3, 3, 100}

                    'Cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0, 100, 0}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    c_1 = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 1:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows bond 2:
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Time cash flows bond 2:"
                    Call cFormatRange_InputLabel1(True)

                    'Time cash flows
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' Times 0.5, 1.0 and 1.5 are written for each bond in D11:F11 and D12:F12.
                    FromRng.Value = {0.5, 1.0, 1.5}

                    'Time cash flows
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = {0.5, 1.0, 1.5}

                    RowOffset = -1
                    ColumnOffset = 0
                    FromCol = 2
                    UpToCol = 3

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Time cash flows
                    FromRng.Select()
                    Call cFormatRange_InputValue1(True)

                    tmc = FromRng.Address(RowAbsolute:=True, ColumnAbsolute:=True, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=False)

                    ' Offset(3,-1) from D11 gives C14, where the applications heading goes
                    ' directly, since no fit is shown.
                    RowOffset = 3
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "APPLICATIONS:"
                    Call cFormatRange_Heading1()

                    'Applications ZCB
                    RowOffset = 2
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Zero coupon bond
                    FromRng.Select()
                    FromRng.Value = "Zero Coupon Bond:"
                    Call cFormatRange_InputLabel1(True)

                    'Price of the zero coupon bond for a given maturity (units of time) at a given spot rate
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    ' D16's formula reads the maturity $D$8, the forward row and the tenor row.
                    ' The forward row comes before the tenors here, the reverse of the spline
                    ' fit's input order.
                    F1 = "=sInterestRatesFlatForward_PriceZeroCouponBond(" & tm & "," & forwardrate & "," & tenorstr & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Spot rate of interest
                    RowOffset = 2
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    FromRng.Value = "Spot Yield:"
                    Call cFormatRange_InputLabel1(True)

                    'Spot rate of interest
                    RowOffset = 0
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'spot rate
                    FromRng.Select()
                    ' D18 prices the spot yield from the same three inputs as D16.
                    F1 = "=sInterestRatesFlatForward_SpotYield(" & tm & "," & forwardrate & "," & tenorstr & ")"
                    FromRng.Formula = F1
                    Call cFormatRange_ParameterValue1(True)

                    'Price bonds
                    RowOffset = 3
                    ' Offset(3,-1) from D18 gives C21. The names go to D20:E20 and the prices to
                    ' D21:E21.
                    ColumnOffset = -1
                    FromCol = 1
                    UpToCol = 1

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    FromRng.Select()
                    FromRng.Value = "Price bonds:"
                    Call cFormatRange_InputLabel1(True)

                    'Price bonds
                    RowOffset = -1
                    ColumnOffset = 1
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Price bonds
                    FromRng.Select()
                    FromRng.Value = {"Bond 1", "Bond 2"}
                    Call cFormatRange_InputLabel1(True)

                    'Bond prices
                    RowOffset = 1
                    ColumnOffset = 0
                    FromCol = 1
                    UpToCol = 2

                    UpToRng = ExcelApp.Cells(FromCol, UpToCol)

                    FromRng = FromRng.Offset(RowOffset, ColumnOffset)
                    FromRng = FromRng.Range(FromCell, UpToRng)

                    'Bond prices
                    FromRng.Select()
                    ' The bond-price array formula passes c_1 ($D$9:$F$10), tmc ($D$11:$F$12), the
                    ' forward row and the tenors.
                    F1 = "=sInterestRatesFlatForward_PRICES(" & c_1 & "," & tmc & "," & forwardrate & "," & tenorstr & ")"
                    FromRng.FormulaArray = F1
                    Call cFormatRange_ParameterValue1(True)

            End Select

            ' After any case, and also when no case matched, the cursor is replaced by C2 of the
            ' active sheet and selected, leaving the view near the title. Only this final C2
            ' reference is what Finally releases from FromRng.
            FromRng = ExcelApp.Range("C2")
            FromRng.Select()

        Catch ex As Exception
            ' ex.Message is the exception's own text, for example a cast or index error from a
            ' malformed p1 or p2. It is shown with the exclamation icon.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' Each variable is released only when it is set, so a case that fails early or never
            ' reads data does not call ReleaseComObject on Nothing. These calls cover only the
            ' objects the variables hold at this point.
            If Not IsNothing(FromRng) Then Marshal.ReleaseComObject(FromRng)
            If Not IsNothing(DataRng) Then Marshal.ReleaseComObject(DataRng)
            If Not IsNothing(FromCell) Then Marshal.ReleaseComObject(FromCell)
            If Not IsNothing(UpToRng) Then Marshal.ReleaseComObject(UpToRng)
            If Not IsNothing(ws) Then Marshal.ReleaseComObject(ws)
            If Not IsNothing(excelWindow) Then Marshal.ReleaseComObject(excelWindow)
        End Try

    End Sub


End Class
