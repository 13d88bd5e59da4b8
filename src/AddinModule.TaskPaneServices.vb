Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Finance instruments"
    ''' <summary>
    ''' Worksheet function that values each instrument of the finance tab's instrument list.
    ''' </summary>
    Private Shared ReadOnly InstrumentFunctions As New Dictionary(Of String, String) From {
        {"Stock options: Black and Scholes (1973)", "sOptions_BlackScholes"},
        {"Options on stock indices: Merton (1973)", "sOptions_Merton73"},
        {"Options on futures/forwards: Black (1977)", "sOptions_Black76"},
        {"Currency options: Garman and Kohlhagen (1983)", "sOptions_GarmanKolhagen"},
        {"Stock options: Generalized Black and Scholes", "sOptions_GeneralizedBlackScholes"},
        {"Options (trading day volatility): French (1984)", "sOptions_French"},
        {"Stock options (jump diffusion): Merton (1977)", "sOptions_JumpDiffusion"},
        {"Commodity options: Miltersen Schwartz (1997)", "sOptions_MiltersenSchwartz"},
        {"Stock options (American Calls): Roll-Geske-Whaley", "sOptions_RollGeskeWhaley"},
        {"Stock options (American approx.): Barone-Adesi and Whaley (1987)", "sOptions_BAWAmericanApprox"},
        {"Stock options (American approx.): Bjerksund and Stensland (1993)", "sOptions_BSAmericanApprox"},
        {"Stock options: Executive", "sOptions_Executive"},
        {"Stock options: Forward start options", "sOptions_ForwardStartOption"},
        {"Stock options: Time switch options (discrete)", "sOptions_TimeSwitchOption"},
        {"Stock options: Simple chooser options", "sOptions_SimpleChooser"},
        {"Stock options: Complex chooser options", "sOptions_ComplexChooser"},
        {"Options on options", "sOptions_OptionsOnOptions"},
        {"Stock options: Writer extendible options", "sOptions_ExtendibleWriter"},
        {"Stock options: Two correlated assets", "sOptions_TwoAssetCorrelation"},
        {"Stock options: European option to exchange one asset for another", "sOptions_EuropeanExchangeOption"},
        {"Stock options: American option to exchange one asset for another", "sOptions_AmericanExchangeOption"},
        {"Stock options: Exchange options on exchange options", "sOptions_ExchangeExchangeOption"},
        {"Options on the maximum or minimum of two risky assets", "sOptions_OptionsOnTheMaxMin"},
        {"Spread option approximation", "sOptions_SpreadApproximation"},
        {"Floating strike lookback options", "sOptions_FloatingStrikeLookback"},
        {"Fixed strike lookback options", "sOptions_FixedStrikeLookback"},
        {"Partial-time floating strike lookback options", "sOptions_PartialFloatLB"},
        {"Partial-time fixed strike lookback options", "sOptions_PartialFixedLB"},
        {"Extreme spread options", "sOptions_ExtremeSpreadOption"},
        {"Standard barrier options", "sOptions_StandardBarrier"},
        {"Double barrier options", "sOptions_DoubleBarrier"},
        {"Partial-time single asset barrier options", "sOptions_PartialTimeBarrier"},
        {"Two assets barrier options", "sOptions_TwoAssetBarrier"},
        {"Partial-time two assets barrier options", "sOptions_PartialTimeTwoAssetBarrier"},
        {"Look-barrier options", "sOptions_LookBarrier"},
        {"Soft barrier options", "sOptions_SoftBarrier"},
        {"Gap options", "sOptions_GapOption"},
        {"Cash-or-nothing options", "sOptions_CashOrNothing"},
        {"Two assets cash-or-nothing options", "sOptions_TwoAssetCashOrNothing"},
        {"Asset-or-nothing options", "sOptions_AssetOrNothing"},
        {"Supershare options", "sOptions_SuperShare"},
        {"Binary barrier options", "sOptions_BinaryBarrier"},
        {"Geometric average rate option", "sOptions_GeometricAverageRateOption"},
        {"Arithmetic average rate option: Turnbull and Wakeman Asian", "sOptions_TurnbullWakemanAsian"},
        {"Arithmetic average rate option: Levy Asian", "sOptions_LevyAsian"},
        {"Foreign equity option struck in domestic currency", "sOptions_ForeignEquityOptionInDomesticCurrency"},
        {"Fixed exchange rate foreign equity options: Quantos", "sOptions_Quanto"},
        {"Equity linked foreign exchange option", "sOptions_EquityLinkedFXO"},
        {"Takeover foreign exchange options", "sOptions_TakeoverFXoption"},
        {"European swaption: Black (1976)", "sOptions_Swaption"},
        {"Options on zero coupon bonds: Vasicek", "sOptions_VasicekBondOption"},
        {"Standard coupon bond", "sBonds_CouponBondPrice"},
        {"Inflation-indexed notes", "sBonds_InflationIndexedNotePrice"},
        {"Floating rate notes", "sBonds_FloatingRateNotePrice"},
        {"Inverse floater", "sBonds_InverseFloaterPrice"},
        {"Perpetual bonds (Consols)", "sBonds_Consol"},
        {"Forward price: No income on the asset", "sFutures_ForwardPrice"},
        {"Forward price: Known income", "sFutures_ForwardPriceIncomePresentValue"},
        {"Forward price: Known yield", "sFutures_ForwardPriceIncomeYield"},
        {"Outstanding forward contract: No income on the asset", "sFutures_ForwardValuation"},
        {"Forward price: Currency (discrete interest rates)", "sFutures_CurrencyForwardPrice"},
        {"Outstanding forward contract: Known yield", "sFutures_ForwardValuationIncomeYield"},
        {"Outstanding forward contract: Agreed vs Current", "sFutures_ForwardValuationAgreedVsCurrent"},
        {"Outstanding forward contract: Known income", "sFutures_ForwardValuationIncomePresentValue"},
        {"Forward rate agreement (FRA)", "sFutures_ForwardRateAgreementValuation"},
        {"Eurodolar futures (P&L)", "sFutures_EurodollarFutureProfit"},
        {"Treasuary bond futures price approx. (T-Bond Future)", "sFutures_FuturesPriceTBond"},
        {"Outstanding Treasuary bond futures approx. (T-Bond Future)", "sFutures_FuturesValuationTBond"}}

    ''' <summary>
    ''' Lays out the chosen instrument from the top-left cell of OutputRangeAddress, as
    ''' cInsertCalendarFunction does: one row per argument of its worksheet function, the argument
    ''' name in the first column and an input cell to its right (a row of 10 cells for a vector
    ''' argument, whose name ends in "Vector"), then a "Value" row whose formula
    ''' refers to the input cells. The balance sheet goes to a new worksheet. An unknown name
    ''' writes nothing.
    ''' </summary>
    Public Sub cInsertInstrument(ByVal InstrumentName As String, ByVal OutputRangeAddress As String)
        ' Stays Nothing until the target cell is found, so Finally releases only a reference that
        ' was actually taken, including on the early exits below.
        Dim rng As Excel.Range = Nothing
        Try
            ' The balance sheet has no entry in InstrumentFunctions and is built by its own
            ' routine; Exit Sub inside Try still runs Finally, where rng is still Nothing.
            If InstrumentName = "Simulated future contract balance sheet" Then
                cInsertFuturesBalanceSheet()
                Exit Sub
            End If
            Dim FunctionName As String = Nothing
            ' Keys are matched exactly as listed, including case and punctuation, because the
            ' dictionary uses the default string comparer.
            If Not InstrumentFunctions.TryGetValue(InstrumentName, FunctionName) Then Exit Sub
            ' The names come back in the worksheet function's argument order, and that order is
            ' reused for the formula's arguments below.
            Dim ParameterNames() As String = CType(XLLModule1.XLLContainer.sGetParameterNames(FunctionName), String())
            ' Only the top-left cell of the given address is used, so a multi-cell selection lays
            ' out from its first cell.
            rng = CType(cGetRangeFullAddress(OutputRangeAddress).Cells(1, 1), Excel.Range)
            Dim Addresses As New List(Of String)
            ' With three parameters and rng at B2, labels go to B2:B4 and inputs start at C2:C4.
            ' An empty name list (UBound -1) skips the loop and puts the Value row at B2.
            For i As Integer = 0 To UBound(ParameterNames)
                cInsertInstrument_Cell(rng.Offset(i, 0), ParameterNames(i), "label")
                ' Range("A1:J1") is relative to the offset cell, so a vector input at C3 spans
                ' C3:L3 and contributes "$C$3:$L$3" as one argument.
                Addresses.Add(cInsertInstrument_Cell(rng.Offset(i, 1).Range(If(ParameterNames(i).EndsWith("Vector"), "A1:J1", "A1")), Nothing, "input"))
            Next
            ' ParameterNames.Length is the row just past the last argument row, e.g. offset 3 for
            ' three parameters.
            cInsertInstrument_Cell(rng.Offset(ParameterNames.Length, 0), "Value", "label")
            ' The formula has the form "=FunctionName($C$2,$C$3,$C$4)". Commas work on any locale
            ' because the text is assigned to Formula, not FormulaLocal.
            cInsertInstrument_Cell(rng.Offset(ParameterNames.Length, 1), "=" & FunctionName & "(" & String.Join(",", Addresses) & ")", "output")
        Catch
        Finally
            If Not IsNothing(rng) Then Marshal.ReleaseComObject(rng)
        End Try
    End Sub

    ''' <summary>
    ''' Writes Value (a formula when it starts with "=") into the cell, selects it and formats it as
    ''' a label, an input or an output. Returns the cell's absolute address.
    ''' </summary>
    Private Function cInsertInstrument_Cell(ByVal Cell As Excel.Range, ByVal Value As Object, ByVal Kind As String) As String
        ' There is no Catch, so errors reach the caller. Finally still releases the cell.
        Try
            ' The cell is selected before it is written and formatted, and the format calls below
            ' receive no range, only True.
            Cell.Select()
            ' Only text beginning with "=" is treated as a formula; numbers, booleans and other
            ' text are stored as values. Nothing, as passed for input cells, leaves the cell
            ' empty.
            If TypeOf Value Is String AndAlso CStr(Value).StartsWith("=") Then Cell.Formula = Value Else Cell.Value = Value
            ' Any other Kind writes the value with no formatting.
            Select Case Kind
                Case "label" : cFormatRange_InputLabel1(True)
                Case "input" : cFormatRange_InputValue1(True)
                Case "output" : cFormatRange_ParameterValue1(True)
            End Select
            ' With both absolute arguments omitted the address is absolute, such as "$C$4", which
            ' lets formulas on other rows point at this cell.
            Return Cell.Address(, , Excel.XlReferenceStyle.xlA1)
        Finally
            ' The range passed in is released here, so callers pass a fresh Offset result and must
            ' not use it afterwards.
            Marshal.ReleaseComObject(Cell)
        End Try
    End Function

    ''' <summary>
    ''' A new worksheet with a futures position marked to market daily over 20 trading days: the
    ''' futures price follows a lognormal random walk, each day's gain or loss goes to the margin
    ''' account, and a fall below the maintenance margin calls for a deposit back to the initial
    ''' margin (paid in the next day). Recalculating draws a new path.
    ''' </summary>
    Private Sub cInsertFuturesBalanceSheet()
        Dim sheet As Excel.Worksheet = Nothing
        Dim rng As Excel.Range = Nothing
        Try
            ' The layout goes to whichever sheet is active once this call returns.
            cNewWorksheetWithName("Futures")
            sheet = CType(ExcelApp.ActiveSheet, Excel.Worksheet)
            rng = sheet.Range("B2")
            rng.Select()
            rng.Value = "Simulated future contract balance sheet"
            cFormatRange_ReportTitle1()
            ' Rows of label and default value. With B2 as anchor they land in B4:C10, so a(0) to
            ' a(6) become $C$4 to $C$10.
            Dim Inputs(,) As Object = {{"Futures price at entry", 100}, {"Number of contracts", 1}, {"Contract size", 100},
                                        {"Initial margin per contract", 1000}, {"Maintenance margin per contract", 750},
                                        {"Annual volatility", 0.2}, {"Long position (TRUE) or short (FALSE)", True}}
            ' a(i) is the absolute address of input i. The formulas below depend on this index
            ' order: 0 price, 1 contracts, 2 size, 3 initial margin, 4 maintenance margin, 5
            ' volatility, 6 long flag.
            Dim a(UBound(Inputs)) As String
            For i As Integer = 0 To UBound(Inputs)
                cInsertInstrument_Cell(rng.Offset(i + 2, 0), Inputs(i, 0), "label")
                a(i) = cInsertInstrument_Cell(rng.Offset(i + 2, 1), Inputs(i, 1), "input")
            Next
            ' Headings go in B12:G12, and the column order here must match the Day0 and Row
            ' arrays.
            Dim Headings() As String = {"Day", "Futures price", "Daily gain", "Cumulative gain", "Margin account balance", "Margin call"}
            For j As Integer = 0 To 5
                cInsertInstrument_Cell(rng.Offset(10, j), Headings(j), "label")
            Next
            ' Day 0 sits in row 13 and is the base every later row refers back to.
            Dim r0 As Excel.Range = rng.Offset(11, 0)
            ' The margin account opens at initial margin times contracts, 1000 with the defaults.
            ' Price starts at the entry price, and gains and calls start at zero.
            Dim Day0() As Object = {0, "=" & a(0), 0, 0, "=" & a(3) & "*" & a(1), 0}
            For j As Integer = 0 To 5
                cInsertInstrument_Cell(r0.Offset(0, j), Day0(j), "output")
            Next
            ' Days 1 to 20 fill rows 14 to 33, each row built from the one above.
            For d As Integer = 1 To 20
                Dim p As Excel.Range = r0.Offset(d - 1, 0), c As Excel.Range = r0.Offset(d, 0)
                ' Relative addresses such as "C13" keep the row formulas short. Each formula is
                ' written with explicit addresses, so nothing relies on fill-down.
                Dim pA As String = p.Address(False, False), pB As String = p.Offset(0, 1).Address(False, False), pD As String = p.Offset(0, 3).Address(False, False)
                Dim pE As String = p.Offset(0, 4).Address(False, False), pF As String = p.Offset(0, 5).Address(False, False)
                Dim cB As String = c.Offset(0, 1).Address(False, False), cC As String = c.Offset(0, 2).Address(False, False), cE As String = c.Offset(0, 4).Address(False, False)
                ' Price uses daily volatility σ·√(1/252) with a standard normal draw from
                ' NORMSINV(RAND()). With σ 0.2 that is about 1.26% per day. A move from 100 to 101
                ' on a long position gives a gain of 1×1×100 = 100, and a short position flips the
                ' sign. The balance adds the previous day's margin call, so a deposit lands one
                ' day late. A balance of 700 is under 750×1, so the call is 1000−700 = 300.
                Dim Row() As String = {"=" & pA & "+1",
                                       "=" & pB & "*EXP(" & a(5) & "*SQRT(1/252)*NORMSINV(RAND()))",
                                       "=(" & cB & "-" & pB & ")*" & a(1) & "*" & a(2) & "*IF(" & a(6) & ",1,-1)",
                                       "=" & pD & "+" & cC,
                                       "=" & pE & "+" & pF & "+" & cC,
                                       "=IF(" & cE & "<" & a(4) & "*" & a(1) & "," & a(3) & "*" & a(1) & "-" & cE & ",0)"}
                For j As Integer = 0 To 5
                    cInsertInstrument_Cell(c.Offset(0, j), Row(j), "output")
                Next
                ' The per-day range references are released inside the loop, so they do not pile
                ' up over the 20 iterations.
                Marshal.ReleaseComObject(p) : Marshal.ReleaseComObject(c)
            Next
            Marshal.ReleaseComObject(r0)
        Catch
        Finally
            ' Any error inside the Try leaves the rows written so far in place, and Finally still
            ' releases the anchor and the sheet.
            If Not IsNothing(rng) Then Marshal.ReleaseComObject(rng)
            If Not IsNothing(sheet) Then Marshal.ReleaseComObject(sheet)
        End Try
    End Sub
#End Region

#Region "Charts and selection"
    ''' <summary>
    ''' Puts an image of the chart on the clipboard, rendered as cCopyActiveChartToExcel does, without
    ''' pasting it.
    ''' </summary>
    Public Sub cCopyActiveChartToClipboard(ByVal Graph As Chart)
        ' The stream is disposed at End Using. The Bitmap is made and placed on the clipboard
        ' while the stream is still open.
        Using MemStream As New System.IO.MemoryStream
            Graph.SaveImage(MemStream, ChartImageFormat.Jpeg)
            Clipboard.SetImage(New Bitmap(MemStream))
        End Using
    End Sub

    ''' <summary>Number of areas in the selected range.</summary>
    Public Function cNumberOfSelectedRanges() As Integer
        ' CInt throws if the helper's result cannot be converted to an integer.
        Return CInt(cColumnSeriesFromRangeNumberofAreas())
    End Function
#End Region

End Class
