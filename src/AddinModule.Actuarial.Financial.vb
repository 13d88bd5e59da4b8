' Lays out ready-made worksheet examples of the add-in's actuarial financial functions. A caller
' passes a menu item name and a target address, and one Select Case branch writes labels, default
' inputs and a formula that refers to those inputs by absolute address. Every branch works from
' one anchor cell and moves a cursor range with Offset. Each vector result is sized with a
' relative Range call into a 131-row block, one or two columns wide, placed beside or below the
' inputs. Scalar results use Formula and vector results use FormulaArray over the whole block, and
' two formulas are written with a placeholder that a Replace call then expands. The COM range
' references held at the end are released in Finally.
Imports SAFE.SAFEGlobals
Imports SAFE.SAFEMathLibrary
Imports SAFE.ExcelProxy
Imports SAFE.SAFEActuarialGlobals
Imports Extreme.Mathematics
Imports System.Runtime.InteropServices.Marshal
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Writes one example layout, chosen by SelectedItem, at the cell given by OutputRangeAddress
    ''' on the active sheet. It returns nothing. The only effects are the labels, values and
    ''' formulas left on the sheet and the cell or block left selected. If SelectedItem matches no
    ''' Case, only the anchor cell is selected and nothing is written.
    ''' </summary>
    Public Sub cActuarialFinancial(ByVal SelectedItem As String, ByVal OutputRangeAddress As String)

        ' Lower-casing makes the match case-insensitive, so every Case label below must be written
        ' in lower case or it can never match.
        SelectedItem = LCase(SelectedItem)

        ' rngOutput is the moving cursor. Every branch resets it to rngTopLeft before each new
        ' row, so offsets are always counted from the anchor and not from the previous write.
        Dim rngOutput As Excel.Range = Nothing
        Dim rngTemp As Excel.Range = Nothing
        Dim rngTopLeftCell As Excel.Range = Nothing
        Dim rngTopLeft As Excel.Range = Nothing
        Dim rngBottomRight As Excel.Range = Nothing
        ' These strings receive absolute addresses such as "$C$2" from Range.Address and are
        ' spliced into formula text. Several are reused with a different meaning per branch, so
        ' read each branch for what a given variable holds there.
        Dim strPurchasingPowerAddress As String = Nothing
        Dim strSocialSecurityFormula As String = Nothing
        Dim strInterestRateAddress As String = Nothing
        Dim strNoYearsAddress As String = Nothing
        Dim strGrowthRateAddress As String = Nothing
        Dim strPaymentAtEnd As String = Nothing
        Dim strGrowthRateUntilRetAddress As String = Nothing
        Dim strGrowthRateAfterRetAddress As String = Nothing
        Dim strLTEntryAddress As String = Nothing
        Dim strTBNormLifeAddress As String = Nothing
        Dim strTBDisabledLifeAddress As String = Nothing
        Dim strAgeRetirAddress As String = Nothing
        Dim strAgeAddress As String = Nothing
        Dim strSalaryGrowthUntilRetAddress As String = Nothing
        Dim strSalaryGrowthAfterRetAddress As String = Nothing
        Dim strLimitingAges As String = Nothing
        Dim strExtraWorkerContributionAddress As String = Nothing
        Dim strBenefit_ConvRateAddress As String = Nothing
        ' Filled from cExcelOptions_FormulaSeparator only in the two branches that finish their
        ' formula with Replace, since Replace text must use the separator of the user's settings.
        Dim strformulaSeparator As String = Nothing
        Dim strFormulaPartI As String = Nothing
        Dim strFormulaPartII As String = Nothing
        ' i is the row offset from the anchor where a result block starts. rowindex_end and
        ' colindex_end give the block's height and width through the relative Range call.
        Dim i As Integer
        Dim rowindex_end As Integer
        Dim colindex_end As Integer
        Dim strInflationAddress As String = Nothing

        ' The Catch block is empty, so any failure in a branch ends the layout without a message
        ' and leaves on the sheet whatever cells were already written.
        Try
            ' cGetRangeFullAddress turns the passed address text into a Range. The result of
            ' cGetArrayTopLeftCell then becomes the anchor that every offset below is measured
            ' from.
            rngTopLeft = cGetRangeFullAddress(OutputRangeAddress)
            rngTopLeft = cGetArrayTopLeftCell(rngTopLeft)
            ' Range.Select only succeeds on the active sheet. If the anchor lies on another sheet,
            ' the Catch path is taken before anything is written.
            rngTopLeft.Select()

            ' Cells(1,1) of the active sheet is used only as a relative corner. Calling Range on
            ' another Range reads its corners relative to that range's top-left cell, so this cell
            ' never points at A1 itself.
            rngTopLeftCell = ExcelApp.Cells(1, 1)
            rngOutput = rngTopLeft

            ' Each Case writes its own fixed layout. No Case Else exists, so an unknown item falls
            ' through with no output.
            Select Case SelectedItem
                ' With the anchor at B2, this branch writes "Interest rate" in B2 and 0.05 in C2.
                ' B4 gets the header, and C4:C134 is filled with one array formula over the rate
                ' in $C$2.
                Case "flat interest rate (vector)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Interest rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    ' Range.Address returns an absolute reference by default, so the formula keeps
                    ' pointing at the input cell wherever the result is copied.
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Forward rates"
                    i = 0
                    ' 131 rows and 1 column. With the relative Range call below this gives a block
                    ' 131 cells tall, which is the fixed length of every vector result in this
                    ' method.
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 1)
                    ' Range(Cells(1,1), Cells(131,1)) on rngOutput yields the block from
                    ' rngOutput's cell down 130 more rows. With rngOutput at C4 this is C4:C134.
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' FormulaArray enters one array formula over the whole block, so Excel spreads
                    ' the vector returned by sActuarialFlatRateVector down the 131 cells. Cells
                    ' past the end of the returned vector show #N/A. Formula and FormulaArray take
                    ' English syntax, which is why commas separate arguments here whatever the
                    ' regional settings are.
                    rngOutput.FormulaArray = "=sActuarialFlatRateVector(" & strInterestRateAddress & ")"
                ' Same layout as the flat rate branch, but the block holds the discount-factor
                ' vector derived from the flat rate vector.
                Case "discount factor (vector)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Interest rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Discount factors"
                    i = 0
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 1)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' The flat rate vector is built inside the formula and passed straight to the
                    ' conversion function, so the sheet holds only the single rate cell as input.
                    rngOutput.FormulaArray = "=sActuarialForwardInterestRatesToDiscountFactorForecastVector(sActuarialFlatRateVector(" & strInterestRateAddress & "))"
                ' Same layout again, with the accrued-interest vector computed from the flat rate
                ' vector.
                Case "accrued factor (vector)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Interest rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Accrued factors"
                    i = 0
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 1)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    rngOutput.FormulaArray = "=sActuarialAccruedinterestForecastVector(sActuarialFlatRateVector(" & strInterestRateAddress & "))"
                ' Here the input is itself a 131-row vector. With the anchor at B2, the spot rates
                ' go in B3:B133 and the discount factors in C3:C133 under a header in C2.
                Case "spot to discount factor"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Spot rates"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' The address taken is that of the whole input block, for example
                    ' "$B$3:$B$133". The result formula therefore reads every rate, and the user
                    ' can overwrite single years.
                    strInterestRateAddress = rngOutput.Address
                    ' Assigning one value to a multi-cell range sets every cell, so all 131 spot
                    ' rates start at 0.05.
                    rngOutput.Value = 0.05

                    ' The result column starts at the anchor moved one column right. The header
                    ' sits on the anchor row and the block one row below, level with the inputs.
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Discount factors"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' Each result cell lines up with the input cell on the same row, because both
                    ' blocks start at offset row 1 and have the same 131-row size.
                    rngOutput.FormulaArray = "=sActuarialSpotInterestRatesToDiscountFactorForecastVector(" & strInterestRateAddress & ")"

                ' Same two-column layout as spot to discount factor, with forward rates computed
                ' from the spot-rate block.
                Case "spot to forward"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Spot rates"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    strInterestRateAddress = rngOutput.Address
                    rngOutput.Value = 0.05

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Forward rates"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    rngOutput.FormulaArray = "=sActuarialSpotInterestRatesToForwardInterestRatesForecastVector(" & strInterestRateAddress & ")"

                ' Same two-column layout, now reading a 131-cell forward-rate block and returning
                ' discount factors.
                Case "forward to discount factor"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Forward rates"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    strInterestRateAddress = rngOutput.Address
                    rngOutput.Value = 0.05

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Discount factors"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    rngOutput.FormulaArray = "=sActuarialForwardInterestRatesToDiscountFactorForecastVector(" & strInterestRateAddress & ")"

                ' Same two-column layout, converting a forward-rate block into spot rates.
                Case "forward to spot"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Forward rates"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    strInterestRateAddress = rngOutput.Address
                    rngOutput.Value = 0.05

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Spot rates"
                    i = 1
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    rngOutput.FormulaArray = "=sActuarialForwardInterestRatesToSpotInterestRatesForecastVector(" & strInterestRateAddress & ")"

                ' Four inputs sit on offset rows 0 to 3 and the result on row 4. With the anchor
                ' at B2 the result cell C6 gets
                ' =sActuarialAnnuityCertainPresentValue(sActuarialFlatRateVector($C$2),$C$3,$C$4,$C$5).
                Case "present value annuity-certain (value)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Interest rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Number of years"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 5
                    strNoYearsAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Payment at end of the year"
                    rngOutput = rngOutput.Offset(0, 1)
                    ' A Boolean value is written so the cell holds TRUE, and the formula receives
                    ' a logical argument rather than text.
                    rngOutput.Value = True
                    strPaymentAtEnd = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(3, 0)
                    rngOutput.Value = "Annuity growth rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strGrowthRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(4, 0)
                    rngOutput.Value = "Present value annuity-certain"
                    rngOutput = rngOutput.Offset(0, 1)
                    ' The result is a single value, so plain Formula is used on one cell instead
                    ' of FormulaArray over a block.
                    rngOutput.Formula = "=sActuarialAnnuityCertainPresentValue(" _
                                        & "sActuarialFlatRateVector(" & strInterestRateAddress & ")" _
                                        & "," & strNoYearsAddress _
                                        & "," & strPaymentAtEnd _
                                        & "," & strGrowthRateAddress _
                                        & ")"

                ' Same inputs and cell positions as the present value branch. Only the function
                ' called in the result cell differs.
                Case "future value annuity-certain (value)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Interest rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Number of years"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 5
                    strNoYearsAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Payment at end of the year"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = True
                    strPaymentAtEnd = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(3, 0)
                    rngOutput.Value = "Annuity growth rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strGrowthRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(4, 0)
                    rngOutput.Value = "Future value annuity-certain"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialAnnuityCertainFutureValue(" _
                                        & "sActuarialFlatRateVector(" & strInterestRateAddress & ")" _
                                        & "," & strNoYearsAddress _
                                        & "," & strPaymentAtEnd _
                                        & "," & strGrowthRateAddress _
                                        & ")"

                ' strInterestRateAddress holds the inflation cell here. The single result goes one
                ' row below it, for example C3 reading $C$2.
                Case "salary purchasing power factor"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Inflation"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Salary purchasing power factor"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialSalaryPurchasingPowerFactor(" & strInterestRateAddress & ")"

                ' Three inputs fill offset rows 0 to 2, and offset row 3 is left empty. The label
                ' is on row 4 and the 131-row result block starts beside it, so with the anchor at
                ' B2 the block is C6:C136.
                Case "projected social security"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Current annual social security"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 30000
                    ' In this branch strInterestRateAddress holds the current social security
                    ' amount, strNoYearsAddress the real growth rate and strPaymentAtEnd the
                    ' inflation.
                    strInterestRateAddress = rngOutput.Address

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Real growth rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.00
                    strNoYearsAddress = rngOutput.Address

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Inflation"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strPaymentAtEnd = rngOutput.Address

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(4, 0)
                    rngOutput.Value = "Projected Social Security"
                    i = 0
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 1)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' Argument order is current amount, the real growth rate expanded by
                    ' sActuarialFlatRateVector into a vector, and then inflation as a single cell.
                    rngOutput.FormulaArray = "=sActuarialSocialSecurityVectorGrowthForecastVector(" _
                                            & strInterestRateAddress _
                                            & ",sActuarialFlatRateVector(" _
                                            & strNoYearsAddress _
                                            & ")," _
                                            & strPaymentAtEnd _
                                            & ")"

                ' Ten inputs go on offset rows 0 to 9, with a table-name formula in the third
                ' column for each of the three table numbers. Headers are on row 11 and two result
                ' blocks start on row 12. With the anchor at B2, ages fill B14:B144 and salaries
                ' fill C14:C144.
                Case "projected gross salary (adjusted growth)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Current annual salary"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 100000
                    ' strInterestRateAddress holds the salary, strNoYearsAddress the age and
                    ' strPaymentAtEnd the retirement age in this branch.
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Age"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 30
                    strNoYearsAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Age of retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 60
                    strPaymentAtEnd = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(3, 0)
                    rngOutput.Value = "Salary growth until retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strGrowthRateUntilRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(4, 0)
                    rngOutput.Value = "Salary growth after retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strGrowthRateAfterRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(5, 0)
                    rngOutput.Value = "Disability entrance table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strLTEntryAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    ' sActuarialTableName displays the name of the table number entered to its
                    ' left, so the user sees which table a number selects.
                    rngOutput.Formula = "=sActuarialTableName(" & strLTEntryAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(6, 0)
                    rngOutput.Value = "Normal life table"
                    rngOutput = rngOutput.Offset(0, 1)
                    ' The normal life table starts at the table number held in
                    ' globalActuarialSelectedTableNumber, while the two other tables default to 1.
                    rngOutput.Value = globalActuarialSelectedTableNumber
                    strTBNormLifeAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strTBNormLifeAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(7, 0)
                    rngOutput.Value = "Disabled life table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strTBDisabledLifeAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strTBDisabledLifeAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(8, 0)
                    rngOutput.Value = "Limiting age to become disabled"
                    rngOutput = rngOutput.Offset(0, 1)
                    ' 130 is written as the default limiting age. It is passed to
                    ' sActuarialDummyVector as that function's first argument.
                    rngOutput.Value = 130
                    strLimitingAges = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(9, 0)
                    rngOutput.Value = "Inflation"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    ' strPurchasingPowerAddress holds the inflation cell here.
                    strPurchasingPowerAddress = rngOutput.Address
                    ' Row 11 carries the two column headers, leaving row 10 empty between the
                    ' inputs and the results.
                    rngOutput = rngTopLeft.Offset(11, 0)
                    rngOutput.Value = "Age"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Projected salary (growth adjusted for disability)"
                    rngOutput = rngTopLeft
                    i = 12
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' The age column is its own array formula, driven only by the age input, so
                    ' ages and salaries share rows 12 onward.
                    rngOutput.FormulaArray = "=sActuarialxForecastVector(" & strNoYearsAddress & ")"
                    rngOutput = rngTopLeft
                    i = 12
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    ' The salary block starts one column right of the ages at the same row offset,
                    ' so each salary sits beside its age.
                    rngOutput = rngOutput.Offset(i, 1)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' Arguments in order are salary, age, retirement age, the growth rates before
                    ' and after retirement as vectors, and the sMxElemMult of
                    ' sActuarialqxVector(entry table) and sActuarialDummyVector(limiting age, 1).
                    ' These are followed by the normal and disabled life table numbers and
                    ' inflation.
                    rngOutput.FormulaArray = "=sActuarialSalaryGrossForecastVector(" _
                                                & strInterestRateAddress _
                                                & "," & strNoYearsAddress _
                                                & "," & strPaymentAtEnd _
                                                & ",sActuarialFlatRateVector(" _
                                                & strGrowthRateUntilRetAddress _
                                                & "),sActuarialFlatRateVector(" _
                                                & strGrowthRateAfterRetAddress _
                                                & "),sMxElemMult(sActuarialqxVector(" _
                                                & strLTEntryAddress _
                                                & "),sActuarialDummyVector(" _
                                                & strLimitingAges _
                                                & ",1))," _
                                                & strTBNormLifeAddress _
                                                & "," _
                                                & strTBDisabledLifeAddress _
                                                & "," _
                                                & strPurchasingPowerAddress _
                                                & ")"

                ' The inputs follow the gross salary branch and add social security, its real
                ' growth, inflation and a conversion rate on offset rows 9 to 12. Row 13 is empty,
                ' headers sit on row 14 and the blocks start on row 15. With the anchor at B2 the
                ' blocks are B17:B147 and C17:C147.
                Case "projected net salary (adjusted growth)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Current annual salary"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 100000
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Age"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 30
                    strNoYearsAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Age of retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 60
                    strPaymentAtEnd = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(3, 0)
                    rngOutput.Value = "Salary growth until retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strGrowthRateUntilRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(4, 0)
                    rngOutput.Value = "Salary growth after retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strGrowthRateAfterRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(5, 0)
                    rngOutput.Value = "Disability entrance table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strLTEntryAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strLTEntryAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(6, 0)
                    rngOutput.Value = "Normal life table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = globalActuarialSelectedTableNumber
                    strTBNormLifeAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strTBNormLifeAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(7, 0)
                    rngOutput.Value = "Disabled life table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strTBDisabledLifeAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strTBDisabledLifeAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(8, 0)
                    rngOutput.Value = "Limiting age to become disabled"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 130
                    strLimitingAges = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(9, 0)
                    rngOutput.Value = "Current annual social security"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 30000
                    ' strPurchasingPowerAddress holds the current social security amount in this
                    ' branch, not inflation.
                    strPurchasingPowerAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(10, 0)
                    rngOutput.Value = "Real growth rate of social security"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.0
                    ' strSocialSecurityFormula holds the address of the real growth rate cell,
                    ' which the Replace text wraps in sActuarialFlatRateVector.
                    strSocialSecurityFormula = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(11, 0)
                    rngOutput.Value = "Inflation"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInflationAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(12, 0)
                    rngOutput.Value = "Retirement benefit conversion rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    ' The conversion rate is written as 1 and passed as the last argument of the
                    ' salary function.
                    strBenefit_ConvRateAddress = rngOutput.Address

                    rngOutput = rngTopLeft.Offset(14, 0)
                    rngOutput.Value = "Age"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Projected net salary (growth adjusted for disability)"
                    rngOutput = rngTopLeft
                    i = 15
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' The age column is written first and in full, using English syntax, before
                    ' the separator is looked up for the salary formula.
                    rngOutput.FormulaArray = "=sActuarialxForecastVector(" & strNoYearsAddress & ")"
                    ' The separator is read from the Excel options because the text that Replace
                    ' inserts is parsed as the user would type it.
                    strformulaSeparator = cExcelOptions_FormulaSeparator()

                    rngOutput = rngTopLeft
                    i = 15
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 1)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' The VB literal yields "formulapartII" with its quote marks, so the short
                    ' formula holds a valid Excel text argument where the remaining arguments will
                    ' go.
                    strFormulaPartI = """formulapartII"""
                    ' Range.FormulaArray accepts only formulas of up to 255 characters. The
                    ' formula is therefore entered with the placeholder standing for the last
                    ' arguments and only then lengthened to the full call. In the inserted text
                    ' two separators in a row leave an empty argument between inflation and the
                    ' conversion rate.
                    rngOutput.FormulaArray = "=sActuarialSalaryNetForecastVector(" _
                                                & strInterestRateAddress _
                                                & "," & strNoYearsAddress _
                                                & "," & strPaymentAtEnd _
                                                & ",sActuarialFlatRateVector(" _
                                                & strGrowthRateUntilRetAddress _
                                                & "),sActuarialFlatRateVector(" _
                                                & strGrowthRateAfterRetAddress _
                                                & "),sMxElemMult(sActuarialqxVector(" _
                                                & strLTEntryAddress _
                                                & "),sActuarialDummyVector(" _
                                                & strLimitingAges _
                                                & ",1))," _
                                                & strFormulaPartI _
                                                & ")"
                    ' This must run after FormulaArray and on the same block. Replace edits the
                    ' formula as the user would type it, so the spliced arguments are joined with
                    ' the separator from the Excel options, not with commas. What includes the
                    ' quotes, so they disappear with the placeholder. LookAt and MatchCase are
                    ' passed, so the settings of the last Find or Replace in the session do not apply.
                    rngOutput.Replace(What:="""formulapartII""", LookAt:=Excel.XlLookAt.xlPart, MatchCase:=False, _
                                      Replacement:=strTBNormLifeAddress _
                                                & strformulaSeparator _
                                                & strTBDisabledLifeAddress _
                                                & strformulaSeparator _
                                                & strPurchasingPowerAddress _
                                                & strformulaSeparator _
                                                & "sActuarialFlatRateVector(" _
                                                & strSocialSecurityFormula _
                                                & ")" _
                                                & strformulaSeparator _
                                                & strInflationAddress _
                                                & strformulaSeparator & strformulaSeparator _
                                                & strBenefit_ConvRateAddress)


                ' Eighteen inputs fill offset rows 0 to 17 and row 18 is empty. Headers on row 19
                ' span three columns, and the results start on row 20. With the anchor at B2, ages
                ' fill B22:B152 and the two contribution columns fill C22:D152.
                Case "projected contributions (adjusted growth)"

                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(0, 0)
                    rngOutput.Value = "Retired contribution rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    ' In this branch strInterestRateAddress holds the retired contribution rate,
                    ' strNoYearsAddress the gross-salary rate, and strPaymentAtEnd the net-salary
                    ' rate. strGrowthRateUntilRetAddress holds the expense rate and
                    ' strGrowthRateAfterRetAddress the salary.
                    strInterestRateAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(1, 0)
                    rngOutput.Value = "Worker contribution rate over gross salary"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strNoYearsAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(2, 0)
                    rngOutput.Value = "Worker contribution rate over net salary (gross - social security)"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.1
                    strPaymentAtEnd = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(3, 0)
                    rngOutput.Value = "Expense rate over contributions "
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.1
                    strGrowthRateUntilRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(4, 0)
                    rngOutput.Value = "Current annual salary"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 100000
                    strGrowthRateAfterRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(5, 0)
                    rngOutput.Value = "Age"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 30
                    ' Age and retirement age have their own address variables here, because the
                    ' names used for them in the salary branches already hold contribution inputs.
                    strAgeAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(6, 0)
                    rngOutput.Value = "Age of retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 60
                    strAgeRetirAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(7, 0)
                    rngOutput.Value = "Salary growth until retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strSalaryGrowthUntilRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(8, 0)
                    rngOutput.Value = "Salary growth after retirement"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    strSalaryGrowthAfterRetAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(9, 0)
                    rngOutput.Value = "Disability entrance table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strLTEntryAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strLTEntryAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(10, 0)
                    rngOutput.Value = "Normal life table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = globalActuarialSelectedTableNumber
                    strTBNormLifeAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strTBNormLifeAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(11, 0)
                    rngOutput.Value = "Disabled life table"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strTBDisabledLifeAddress = rngOutput.Address
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Formula = "=sActuarialTableName(" & strTBDisabledLifeAddress & ")"
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(12, 0)
                    rngOutput.Value = "Limiting age to become disabled"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 130
                    strLimitingAges = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(13, 0)
                    rngOutput.Value = "Current annual social security"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 30000
                    ' As in the net salary branch, strPurchasingPowerAddress holds the current
                    ' social security amount.
                    strPurchasingPowerAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(14, 0)
                    rngOutput.Value = "Real growth rate of social security"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.0
                    strSocialSecurityFormula = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(15, 0)
                    rngOutput.Value = "Inflation"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0.05
                    strInflationAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(16, 0)
                    rngOutput.Value = "Extra worker contribution"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 0
                    ' The extra worker contribution is inserted by the Replace text, between
                    ' inflation and the empty argument slot.
                    strExtraWorkerContributionAddress = rngOutput.Address
                    rngOutput = rngTopLeft
                    rngOutput = rngOutput.Offset(17, 0)
                    rngOutput.Value = "Retirement benefit conversion rate"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = 1
                    strBenefit_ConvRateAddress = rngOutput.Address

                    ' Three headers are written left to right on row 19: age, worker contributions
                    ' and retired contributions, matching the three result columns below.
                    rngOutput = rngTopLeft.Offset(19, 0)
                    rngOutput.Value = "Age"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Worker contributions (growth adjusted for disability)"
                    rngOutput = rngOutput.Offset(0, 1)
                    rngOutput.Value = "Retired contributions (growth adjusted for disability)"
                    rngOutput = rngTopLeft
                    i = 20
                    rowindex_end = 131
                    colindex_end = 1
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 0)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    ' The age column is driven by strAgeAddress, because strNoYearsAddress holds a
                    ' contribution rate in this branch.
                    rngOutput.FormulaArray = "=sActuarialxForecastVector(" & strAgeAddress & ")"
                    ' The separator must be known before Replace runs on the two-column block
                    ' below.
                    strformulaSeparator = cExcelOptions_FormulaSeparator()

                    rngOutput = rngTopLeft
                    i = 20
                    rowindex_end = 131
                    ' A width of 2 makes the relative Range call return a 131-by-2 block, so the
                    ' function's two result columns fill side by side.
                    colindex_end = 2
                    rngBottomRight = ExcelApp.Cells(rowindex_end, colindex_end)
                    rngOutput = rngOutput.Offset(i, 1)
                    rngOutput = rngOutput.Range(rngTopLeftCell, rngBottomRight)
                    rngOutput.Select()
                    strFormulaPartII = """formulapartII"""
                    ' The leading arguments are the four rates, the salary, age, retirement age,
                    ' the two salary growth vectors and the disability product. The placeholder
                    ' stands for the remaining arguments, as in the net salary branch.
                    rngOutput.FormulaArray = "=sActuarialContributionsForecastVector(" _
                                                & strInterestRateAddress _
                                                & "," & strNoYearsAddress _
                                                & "," & strPaymentAtEnd _
                                                & "," & strGrowthRateUntilRetAddress _
                                                & "," & strGrowthRateAfterRetAddress _
                                                & "," & strAgeAddress _
                                                & "," & strAgeRetirAddress _
                                                & ",sActuarialFlatRateVector(" _
                                                & strSalaryGrowthUntilRetAddress _
                                                & "),sActuarialFlatRateVector(" _
                                                & strSalaryGrowthAfterRetAddress _
                                                & "),sMxElemMult(sActuarialqxVector(" _
                                                & strLTEntryAddress _
                                                & "),sActuarialDummyVector(" _
                                                & strLimitingAges _
                                                & ",1))," _
                                                & strFormulaPartII _
                                                & ")"


                    ' The inserted text matches the net salary branch, except that the extra
                    ' worker contribution address comes after inflation. It is followed by two
                    ' separators, which leave an empty argument before the conversion rate.
                    rngOutput.Replace(What:="""formulapartII""", LookAt:=Excel.XlLookAt.xlPart, MatchCase:=False, _
                                      Replacement:=strTBNormLifeAddress _
                                                & strformulaSeparator _
                                                & strTBDisabledLifeAddress _
                                                & strformulaSeparator _
                                                & strPurchasingPowerAddress _
                                                & strformulaSeparator _
                                                & "sActuarialFlatRateVector(" _
                                                & strSocialSecurityFormula _
                                                & ")" _
                                                & strformulaSeparator _
                                                & strInflationAddress _
                                                & strformulaSeparator _
                                                & strExtraWorkerContributionAddress _
                                                & strformulaSeparator & strformulaSeparator _
                                                & strBenefit_ConvRateAddress)

            End Select

        Catch

        Finally
            ' Only the Range objects still held by these variables at the end are released here.
            ' Releasing rngTopLeft and rngTopLeftCell also frees the anchor and the corner cell
            ' that every branch relied on.
            If Not IsNothing(rngOutput) Then ReleaseComObject(rngOutput)
            If Not IsNothing(rngTemp) Then ReleaseComObject(rngTemp)
            If Not IsNothing(rngTopLeft) Then ReleaseComObject(rngTopLeft)
            If Not IsNothing(rngTopLeftCell) Then ReleaseComObject(rngTopLeftCell)
            If Not IsNothing(rngBottomRight) Then ReleaseComObject(rngBottomRight)
        End Try

    End Sub

End Class
