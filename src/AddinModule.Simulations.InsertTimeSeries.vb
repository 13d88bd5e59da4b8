' Builds a ready-to-fill simulation template on the worksheet for one of four price processes,
' chosen by Item, anchored at the top-left cell resolved from Rangeaddress. Each case writes a
' heading, then label and value input pairs below it, then a Time column and a Series column whose
' second row calls a matching sRAND_ worksheet function. The absolute address of each input cell
' is captured as the cell is written and spliced into the later formulas. The Time and Series
' start cells are spliced with "$" removed, so those references stay relative. COM range
' references still held at the end are released in the Finally block.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports AddinExpress.XL
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports YahooFinanceAPI

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    Public Sub cInsertSimulations_TimeSeries(Item As String, Rangeaddress As String)

        Dim TopLeftCell As Excel.Range = Nothing
        Dim rng As Excel.Range = Nothing
        ' Each *CellReference receives Range.Address of an input cell, which by default is
        ' absolute (for example "$B$2"), so a formula that uses it keeps pointing at that input if
        ' the formula is copied elsewhere. Only the references set by the chosen case are filled;
        ' the rest stay Nothing.
        Dim LastPriceCellReference As String = Nothing
        Dim MeanreversionrateCellReference As String = Nothing
        Dim VolatilityCellReference As String = Nothing
        Dim TimeintervalCellReference As String = Nothing
        Dim VolatilityerrorCellReference As String = Nothing
        Dim TimeCellReference As String = Nothing
        Dim LongrunaverageCellReference As String = Nothing
        Dim ReturnsdeviationCellReference As String = Nothing
        Dim ErrorsdeviationCellReference As String = Nothing
        Dim SeriesCellReference As String = Nothing
        Dim FuturecurveCellReference As String = Nothing
        Dim MeanVolatility As String = Nothing
        Dim rng1 As Excel.Range = Nothing
        Dim rng2 As Excel.Range = Nothing
        ' The four names match the Case labels below character for character.
        Dim dependent_vars(3) As String
        dependent_vars(0) = "Geometric Brownian motion"
        dependent_vars(1) = "Arithmetic mean reversion"
        dependent_vars(2) = "Geometric mean reversion"
        dependent_vars(3) = "Geometric curve reversion"

        ' Any exception is passed on to the caller. Cells already written stay on the sheet.
        Try

            ' Every cell written below is placed by Offset from the TopLeftCell obtained here,
            ' with offset row 0 holding the heading and column 0 holding labels.
            TopLeftCell = cGetRangeFullAddress(Rangeaddress)
            TopLeftCell = cGetArrayTopLeftCell(TopLeftCell)

            rng1 = ExcelApp.Cells(1, 1)

            ' Item must equal one of the labels below exactly; any other value writes nothing and
            ' raises no error, though the Finally block still runs.
            Select Case Item

                ' With TopLeftCell at A1, the layout is: inputs in B2 to B5, "Time" in A7 with 0
                ' in A8, and "Series" in B7 with the seed in B8. The first step is in row 9.
                Case "Geometric Brownian motion"

                    TopLeftCell.Value = "Geometric Brownian motion"
                    ' Called without a Select, unlike every later formatting call, which follows
                    ' rng.Select() and passes no range argument.
                    cFormatRange_Heading2()

                    rng = TopLeftCell.Offset(1, 0)
                    rng.Value = "Last price"
                    ' Each cell below repeats the pattern of writing its value, selecting it, and
                    ' then calling a formatting helper. Keep Select before the helper call when
                    ' adding or moving cells.
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(1, 1)
                    rng.Value = 100
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LastPriceCellReference = rng.Address

                    rng = TopLeftCell.Offset(2, 0)
                    rng.Value = "Drift"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(2, 1)
                    ' The "0.0 %" format multiplies for display only, so the stored 0.01 shows as
                    ' "1.0 %". The cell still holds a fraction, and that fraction is what the
                    ' process function receives.
                    rng.Value = CDbl(0.01)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    MeanreversionrateCellReference = rng.Address

                    rng = TopLeftCell.Offset(3, 0)
                    rng.Value = "Volatility"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(3, 1)
                    rng.Value = CDbl(0.01)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    VolatilityCellReference = rng.Address

                    rng = TopLeftCell.Offset(4, 0)
                    rng.Value = "Time interval"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(4, 1)
                    rng.Value = 1
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeintervalCellReference = rng.Address

                    ' One blank row is left under the inputs before the Time/Series table starts.
                    rng = TopLeftCell.Offset(6, 0)
                    rng.Value = "Time"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(7, 0)
                    rng.Value = 0
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeCellReference = rng.Address

                    rng = TopLeftCell.Offset(8, 0)
                    ' With the A1 anchor this writes "=A8+$B$5". The previous time stays relative
                    ' and the interval stays absolute, so if the row is copied down, A10 becomes
                    ' "=A9+$B$5" and time keeps advancing by the same interval.
                    rng.Formula = "=" + TimeCellReference.Replace("$", "") + "+" + TimeintervalCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"

                    rng = TopLeftCell.Offset(6, 1)
                    rng.Value = "Series"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(7, 1)
                    ' The series starts at the last price through a formula, so editing the input
                    ' cell reseeds the whole path.
                    rng.Formula = "=" + LastPriceCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    SeriesCellReference = rng.Address

                    rng = TopLeftCell.Offset(8, 1)
                    ' With the A1 anchor this gives
                    ' "=sRAND_GeometricBrownianMotionProcess(B8,$B$3,$B$4,$B$5)". Only the
                    ' previous value B8 is relative, so each copied row feeds on the row above
                    ' while sharing the drift, volatility and interval inputs.
                    rng.Formula = "=sRAND_GeometricBrownianMotionProcess(" + SeriesCellReference.Replace("$", "") + "," + MeanreversionrateCellReference + "," + VolatilityCellReference + "," + TimeintervalCellReference + ")"
                    rng.Select()
                    cFormatRange_ParameterValue1(True)

                ' Has one more input row than the Brownian case, "Long run average", so the table
                ' shifts down one row. With TopLeftCell at A1: inputs are in B2 to B6, Time is in
                ' A9:A10, and Series is in B9:B10.
                Case "Arithmetic mean reversion"

                    TopLeftCell.Value = "Arithmetic mean reversion"
                    cFormatRange_Heading2()

                    rng = TopLeftCell.Offset(1, 0)
                    rng.Value = "Last price"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(1, 1)
                    rng.Value = 100
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LastPriceCellReference = rng.Address

                    rng = TopLeftCell.Offset(2, 0)
                    rng.Value = "Long run average"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(2, 1)
                    rng.Value = 115
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LongrunaverageCellReference = rng.Address

                    rng = TopLeftCell.Offset(3, 0)
                    rng.Value = "Mean reversion rate "
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(3, 1)
                    rng.Value = CDbl(0.05)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    MeanreversionrateCellReference = rng.Address

                    rng = TopLeftCell.Offset(4, 0)
                    rng.Value = "Volatility"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(4, 1)
                    ' Volatility here is entered as an amount in price units (3, shown as "$
                    ' 3.00"), not as a percentage as in the other three cases.
                    rng.Value = 3
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    VolatilityCellReference = rng.Address

                    rng = TopLeftCell.Offset(5, 0)
                    rng.Value = "Time interval"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(5, 1)
                    rng.Value = 1
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeintervalCellReference = rng.Address

                    rng = TopLeftCell.Offset(7, 0)
                    rng.Value = "Time"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(8, 0)
                    rng.Value = 0
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeCellReference = rng.Address

                    rng = TopLeftCell.Offset(9, 0)
                    ' Same construction as the Brownian case, one row lower. With the A1 anchor
                    ' this is "=A9+$B$6".
                    rng.Formula = "=" + TimeCellReference.Replace("$", "") + "+" + TimeintervalCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"

                    rng = TopLeftCell.Offset(7, 1)
                    rng.Value = "Series"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(8, 1)
                    rng.Formula = "=" + LastPriceCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    SeriesCellReference = rng.Address

                    rng = TopLeftCell.Offset(9, 1)
                    ' Arguments are previous value, long run average, reversion rate, volatility
                    ' and interval. With the A1 anchor this is
                    ' "=sRAND_ArithmeticMeanReversionProcess(B9,$B$3,$B$4,$B$5,$B$6)".
                    rng.Formula = "=sRAND_ArithmeticMeanReversionProcess(" + SeriesCellReference.Replace("$", "") + "," + LongrunaverageCellReference + "," + MeanreversionrateCellReference + "," + VolatilityCellReference + "," + TimeintervalCellReference + ")"
                    rng.Select()
                    cFormatRange_ParameterValue1(True)

                ' Adds an errors standard deviation input at offset row 6, which pushes the table
                ' to rows 8 to 10. Its reversion rate default of 0.002 displays as "0.2 %".
                Case "Geometric mean reversion"

                    TopLeftCell.Value = "Geometric mean reversion"
                    cFormatRange_Heading2()

                    rng = TopLeftCell.Offset(1, 0)
                    rng.Value = "Last price"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(1, 1)
                    rng.Value = 100
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LastPriceCellReference = rng.Address

                    rng = TopLeftCell.Offset(2, 0)
                    rng.Value = "Long run average"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(2, 1)
                    rng.Value = 115
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LongrunaverageCellReference = rng.Address

                    rng = TopLeftCell.Offset(3, 0)
                    rng.Value = "Mean reversion rate "
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(3, 1)
                    rng.Value = CDbl(0.002)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    MeanreversionrateCellReference = rng.Address

                    rng = TopLeftCell.Offset(4, 0)
                    rng.Value = "Returns standard deviation"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(4, 1)
                    rng.Value = CDbl(0.03)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    VolatilityCellReference = rng.Address

                    rng = TopLeftCell.Offset(5, 0)
                    rng.Value = "Time interval"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(5, 1)
                    rng.Value = 1
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeintervalCellReference = rng.Address

                    rng = TopLeftCell.Offset(6, 0)
                    rng.Value = "Errors standard deviation"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(6, 1)
                    rng.Value = CDbl(0.03)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    ' This address goes into VolatilityerrorCellReference, and the function below
                    ' takes it as its last argument.
                    VolatilityerrorCellReference = rng.Address

                    rng = TopLeftCell.Offset(8, 0)
                    rng.Value = "Time"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(9, 0)
                    rng.Value = 0
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeCellReference = rng.Address

                    rng = TopLeftCell.Offset(10, 0)
                    rng.Formula = "=" + TimeCellReference.Replace("$", "") + "+" + TimeintervalCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"

                    rng = TopLeftCell.Offset(8, 1)
                    rng.Value = "Series"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(9, 1)
                    rng.Formula = "=" + LastPriceCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    SeriesCellReference = rng.Address

                    rng = TopLeftCell.Offset(10, 1)
                    ' With the A1 anchor this is
                    ' "=sRAND_GeometricMeanReversionProcess(B10,$B$3,$B$4,$B$5,$B$6,$B$7)". The
                    ' inputs are long run average B3, rate B4, returns deviation B5, interval B6
                    ' and errors deviation B7.
                    rng.Formula = "=sRAND_GeometricMeanReversionProcess(" + SeriesCellReference.Replace("$", "") + "," + LongrunaverageCellReference + "," + MeanreversionrateCellReference + "," + VolatilityCellReference + "," + TimeintervalCellReference + "," + VolatilityerrorCellReference + ")"
                    rng.Select()
                    cFormatRange_ParameterValue1(True)

                ' Same inputs as geometric mean reversion. The table has three columns, Time,
                ' Future curve and Series, all starting at offset row 8. The series reverts toward
                ' the curve value on its own row.
                Case "Geometric curve reversion"

                    TopLeftCell.Value = "Geometric curve reversion"
                    cFormatRange_Heading2()

                    rng = TopLeftCell.Offset(1, 0)
                    rng.Value = "Last price"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(1, 1)
                    rng.Value = 100
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LastPriceCellReference = rng.Address

                    rng = TopLeftCell.Offset(2, 0)
                    rng.Value = "Long run average"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(2, 1)
                    rng.Value = 115
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "$ 0.00"
                    LongrunaverageCellReference = rng.Address

                    rng = TopLeftCell.Offset(3, 0)
                    rng.Value = "Mean reversion rate "
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(3, 1)
                    rng.Value = CDbl(0.002)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    MeanreversionrateCellReference = rng.Address

                    rng = TopLeftCell.Offset(4, 0)
                    rng.Value = "Returns standard deviation"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(4, 1)
                    rng.Value = CDbl(0.03)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    VolatilityCellReference = rng.Address

                    rng = TopLeftCell.Offset(5, 0)
                    rng.Value = "Time interval"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(5, 1)
                    rng.Value = 1
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeintervalCellReference = rng.Address

                    rng = TopLeftCell.Offset(6, 0)
                    rng.Value = "Errors standard deviation"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(6, 1)
                    rng.Value = CDbl(0.03)
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "0.0 %"
                    ' Stored in ErrorsdeviationCellReference rather than
                    ' VolatilityerrorCellReference, but it plays the same final-input role in the
                    ' formula's argument list.
                    ErrorsdeviationCellReference = rng.Address

                    rng = TopLeftCell.Offset(8, 0)
                    rng.Value = "Time"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(9, 0)
                    rng.Value = 0
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"
                    TimeCellReference = rng.Address

                    rng = TopLeftCell.Offset(10, 0)
                    rng.Formula = "=" + TimeCellReference.Replace("$", "") + "+" + TimeintervalCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "0.00"

                    rng = TopLeftCell.Offset(8, 1)
                    rng.Value = "Future curve"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(9, 1)
                    ' The curve's first point equals the last price, like the series seed beside
                    ' it.
                    rng.Formula = "=" + LastPriceCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)

                    rng = TopLeftCell.Offset(10, 1)
                    ' The curve's second point is a typed input styled as an input value, not a
                    ' formula, so the user sets the curve level for this step directly.
                    rng.Value = 101
                    rng.Select()
                    cFormatRange_InputValue1(True)
                    FuturecurveCellReference = rng.Address

                    rng = TopLeftCell.Offset(8, 2)
                    rng.Value = "Series"
                    rng.Select()
                    cFormatRange_InputLabel1(True)

                    rng = TopLeftCell.Offset(9, 2)
                    ' Series seed in column 2, one column right of the curve, so the step formula
                    ' can read both.
                    rng.Formula = "=" + LastPriceCellReference
                    rng.Select()
                    cFormatRange_ParameterValue1(True)
                    SeriesCellReference = rng.Address

                    rng = TopLeftCell.Offset(10, 2)
                    ' With the A1 anchor this is
                    ' "=sRAND_GeometricCurveReversionProcess(B11,$B$3,$B$4,$B$5,$B$6,$B$7,C10)".
                    ' The curve point on the same row, B11, comes first, and the previous series
                    ' value, C10, comes last. Both are relative, while the five inputs between
                    ' them are absolute.
                    rng.Formula = "=sRAND_GeometricCurveReversionProcess(" + FuturecurveCellReference.Replace("$", "") + "," + LongrunaverageCellReference + "," + MeanreversionrateCellReference + "," + VolatilityCellReference + "," + TimeintervalCellReference + "," + ErrorsdeviationCellReference + "," + SeriesCellReference.Replace("$", "") + ")"
                    rng.Select()
                    cFormatRange_ParameterValue1(True)

            End Select

        Catch

            Throw

        Finally

            ' Runs on success and when the exception is rethrown. Each variable is checked because
            ' an early failure can leave it Nothing. rng holds only the range assigned to it most
            ' recently.
            If Not IsNothing(rng) Then
                Marshal.ReleaseComObject(rng)
            End If

            ' TopLeftCell now holds the reference returned by cGetArrayTopLeftCell, which is the
            ' one released here.
            If Not IsNothing(TopLeftCell) Then
                Marshal.ReleaseComObject(TopLeftCell)
            End If

            ' rng1 was set to the sheet's first cell before the Select Case, so it is released
            ' whichever case ran.
            If Not IsNothing(rng1) Then
                Marshal.ReleaseComObject(rng1)
            End If

            If Not IsNothing(rng2) Then
                Marshal.ReleaseComObject(rng2)
            End If

        End Try

    End Sub

End Class
