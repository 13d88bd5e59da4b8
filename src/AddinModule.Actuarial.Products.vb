' Builds ready-to-use actuarial worksheet templates in Excel. Given a product name and a target
' address, the single routine writes a column of labelled input cells holding default values,
' starting at that address. It then writes worksheet formulas that call the sActuarial functions
' on those cells. The address of each value cell is captured as text right after the value is
' written, and each formula is built by concatenating those addresses, so every input must exist
' before the formula that names it is assembled. Liability products end in one formula cell, while
' cash-flow products end in a header row above a fixed-size array-formula block. Any Excel COM
' references still held at the end are released in a Finally block, whether the layout succeeds or
' fails.
Imports AddinExpress.XL
Imports SAFE.SAFEMacroGlobals
Imports SAFE.SAFESheetFunctions
Imports SAFE.SAFEGlobals
Imports Microsoft.Office.Core

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Security.Permissions
Imports System.Windows.Forms

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

#Region "Workbook Actuarial"

    ''' <summary>
    ''' Item chooses the template and Rangeaddress gives the anchor. Every cell written is an Offset
    ''' from the anchor: labels go in the anchor's column and default values one column to the
    ''' right. An Item that matches none of the Case strings writes nothing, because the Select Case
    ''' has no Case Else. Only the range lookups run in that case, and then the references are
    ''' released.
    ''' </summary>
    Public Sub cActuarialProducts(Item As String, Rangeaddress As String)
        Dim Headers As String() = New String() {"Life and dead binary vector", "Death age",
                                        "Population death ages",
                                        "Normal and disabled live binary vectors",
                                        "Death/become disabled ages",
                                        "Living normal or disabled population",
                                        "Pension situation binary vectors",
                                        "Pension cash flows",
                                        "Pension liability"}

        ' Each of these strings receives the A1 address of one value cell and is spliced into
        ' formula text. A variable that its branch never assigns stays Nothing. The annuity and
        ' assurance branches reuse several of them for inputs with other meanings, so read the
        ' label written beside each cell rather than the variable name.
        Dim WorkerContributionrate As String = Nothing
        Dim WorkerContributionratePension As String = Nothing
        Dim WorkerContributionrateAnnuity As String = Nothing
        Dim AdministrativeCost As String = Nothing
        Dim CurrentGrossSalary As String = Nothing
        Dim CurrentAge As String = Nothing
        Dim RetirementAge As String = Nothing
        Dim GrowthRateofWorkerSalary As String = Nothing
        Dim GrowthRateofRetiredPension As String = Nothing
        Dim DisabilityEntranceTable As String = Nothing
        Dim LifeTablenormallife As String = Nothing
        Dim LifeTabledisabledlife As String = Nothing
        Dim CurrentSocialSecurityReferenceBenefit As String = Nothing
        Dim GrowthRateofSocialSecurityReferenceBenefit As String = Nothing
        Dim IsNormal As String = Nothing
        Dim ForwardInterestRateCurve As String = Nothing
        Dim Lifetabledependent As String = Nothing
        Dim ExpectedInflationRate As String = Nothing
        Dim LifeInsuranceBenefitPercentOverSalary As String = Nothing
        Dim AgeAtWedding As String = Nothing
        Dim Childrenmaximumagetoreceivebenefits As String = Nothing
        Dim PartnerAge As String = Nothing
        Dim FirstChildAge As String = Nothing
        Dim SecondChildAge As String = Nothing
        Dim ThirdChildAge As String = Nothing
        Dim FourthChildAge As String = Nothing
        Dim FifthChildAge As String = Nothing
        Dim ExtraWorkerContribution As String = Nothing
        Dim LimitingAgeToBecomeDisabled As String = Nothing
        Dim RetirementBenefitConversionRate As String = Nothing
        Dim DependentBenefitConversionRate As String = Nothing
        ' Filled only in the pension cash-flow branch, where the second half of the argument list
        ' is inserted through Range.Replace.
        Dim formulaseparator As String = Nothing

        ' Anchor for every write below. Both the input column and the output blocks are positioned
        ' by Offset from this cell.
        Dim AcumulatedRangeDB As Excel.Range = Nothing
        ' rangeCell and rangeData are both moving cursors. Each is repeatedly re-pointed at the
        ' next cell to write, and only the object each holds last is released in Finally.
        Dim rangeCell As Excel.Range = Nothing

        Dim rangeData As Excel.Range = Nothing

        Dim endingCell As Excel.Range = Nothing
        Dim beginCell As Excel.Range = Nothing

        ' offsetFila/offsetColumna shift the cursor to the top-left of an array block, and
        ' RowNumber/ColumnNumber give that block's height and width.
        Dim offsetFila As Integer
        Dim RowNumber As Integer
        Dim offsetColumna As Integer
        Dim ColumnNumber As Integer

        ' Holds the placeholder token written into the pension cash-flow array formula and later
        ' replaced.
        Dim beginCol As String

        ' Any error ends the layout at the step where it happened. The Catch passes it on to the
        ' caller, and cells already written stay on the sheet.
        Try
            ' Turns the caller's address text into a Range object. An address that cannot be
            ' resolved raises here, before anything is written.
            AcumulatedRangeDB = Me.cGetRangeFullAddress(Rangeaddress)
            ' The range returned here becomes the anchor. With anchor B2, for example, the first
            ' label goes to B2 and its value to C2.
            AcumulatedRangeDB = Me.cGetArrayTopLeftCell(AcumulatedRangeDB)

            ' Cells on the Application object refer to the active sheet. The cell here is only
            ' used as the relative top-left corner when sizing array blocks with Range.Range, so
            ' its own sheet position does not matter.
            beginCell = ExcelApp.Cells(1, 1)

            ' Item is compared to whole literal strings, so any change to the product names shown
            ' to users must be matched here.
            Select Case Item
                ' Layout with anchor B2: inputs occupy B2:C32, row 33 stays empty, row 34 holds
                ' the headers, projected ages start at B35, and the cash-flow array fills
                ' C35:O165.
                Case "Pension (cash flows)" ' Pension (cash flows)
                    endingCell = ExcelApp.Cells(131, 13)

                    rangeData = AcumulatedRangeDB.Offset(0, 0)

                    ' Each input follows the same four steps: write the label, step one column
                    ' right, write the default, then take Address(). With default arguments
                    ' Address() gives an absolute reference with no sheet name, such as $C$2. The
                    ' formulas therefore point at cells on their own sheet and keep pointing at
                    ' them when copied.
                    rangeData.Value = "Retired contribution"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.05
                    WorkerContributionrate = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(1, 0)

                    rangeData.Value = "Worker contribution rate over gross salary"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0
                    WorkerContributionratePension = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(2, 0)

                    rangeData.Value = "Worker contribution rate over net salary (gross - social security)"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.1
                    WorkerContributionrateAnnuity = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(3, 0)

                    rangeData.Value = "Administrative costs"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.1
                    AdministrativeCost = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(4, 0)
                    rangeData.Value = "Current gross salary (annual)"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 100000
                    CurrentGrossSalary = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(5, 0)
                    rangeData.Value = "Current age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 30
                    CurrentAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(6, 0)
                    rangeData.Value = "Retirement age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 65
                    RetirementAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(7, 0)
                    rangeData.Value = "Growth (real) rate of worker salary"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.03
                    GrowthRateofWorkerSalary = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(8, 0)
                    rangeData.Value = "Growth (real) rate of retired pension"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0
                    GrowthRateofRetiredPension = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(9, 0)
                    rangeData.Value = "Disability entrance table"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    DisabilityEntranceTable = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(10, 0)
                    rangeData.Value = "Life table normal life"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    LifeTablenormallife = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(11, 0)
                    rangeData.Value = "Life table disabled life"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    LifeTabledisabledlife = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(12, 0)
                    rangeData.Value = "Current Social Security reference benefit (annual)"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 30000
                    CurrentSocialSecurityReferenceBenefit = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(13, 0)
                    rangeData.Value = "Growth (real) rate of Social Security reference benefit"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.01
                    GrowthRateofSocialSecurityReferenceBenefit = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(14, 0)
                    rangeData.Value = "Is normal"
                    rangeData = rangeData.Offset(0, 1)
                    ' Written as a Boolean, so the cell shows TRUE and the formula receives a
                    ' logical value rather than text.
                    rangeData.Value = True
                    IsNormal = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(15, 0)
                    rangeData.Value = "Forward (real) interest rate curve"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.05
                    ForwardInterestRateCurve = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(16, 0)
                    rangeData.Value = "Life table dependent"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    Lifetabledependent = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(17, 0)
                    rangeData.Value = "Expected inflation rate"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.05
                    ExpectedInflationRate = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(18, 0)
                    rangeData.Value = "Life insurance benefit (% over salary) "
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.08333333333333333
                    LifeInsuranceBenefitPercentOverSalary = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(19, 0)
                    rangeData.Value = "Age at wedding"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 27
                    AgeAtWedding = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(20, 0)
                    rangeData.Value = "Children maximum age to receive benefits"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 20
                    Childrenmaximumagetoreceivebenefits = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(21, 0)
                    rangeData.Value = "Partner age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 28
                    PartnerAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(22, 0)
                    rangeData.Value = "First child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    FirstChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(23, 0)
                    rangeData.Value = "Second child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = -2
                    SecondChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(24, 0)
                    rangeData.Value = "Third child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 131
                    ThirdChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(25, 0)
                    rangeData.Value = "Fourth child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 131
                    FourthChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(26, 0)
                    rangeData.Value = "Fifth child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 131
                    FifthChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(27, 0)
                    rangeData.Value = "Extra worker contribution"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0
                    ExtraWorkerContribution = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(28, 0)
                    rangeData.Value = "Limiting age to become disabled"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 130
                    LimitingAgeToBecomeDisabled = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(29, 0)
                    rangeData.Value = "Retirement benefit conversion rate"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    RetirementBenefitConversionRate = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(30, 0)
                    rangeData.Value = "Dependent benefit conversion rate"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    DependentBenefitConversionRate = rangeData.Address()

                    ' The projected-age column starts at row offset 32, leaving offset 31 empty
                    ' between the last input and the output area.
                    rangeData = AcumulatedRangeDB.Offset(32, 0)
                    rangeData.Value = "(1) Projected age"
                    rangeData = rangeData.Offset(1, 0)
                    ' A single-argument formula in English syntax. The Formula property expects
                    ' commas and English function names whatever the user's locale.
                    rangeData.Formula = "=sActuarialxForecastVector(" + CurrentAge + ")"

                    ' cMultipleValuesFormula is called with no arguments right after this cell is
                    ' selected. Writing to another cell or moving the Select between these two
                    ' lines changes what is selected when it runs.
                    rangeData.Select()

                    cMultipleValuesFormula()


                    ' Thirteen headers at column offsets 1 through 13 line up one-to-one with the
                    ' 13 columns of the array block written below.
                    rangeData = AcumulatedRangeDB.Offset(32, 1)
                    rangeData.Value = "(2) Total cash flows"

                    rangeData = AcumulatedRangeDB.Offset(32, 2)
                    rangeData.Value = "(3) Contributions cash flows"

                    rangeData = AcumulatedRangeDB.Offset(32, 3)
                    rangeData.Value = "(4) Benefits cash flows"

                    rangeData = AcumulatedRangeDB.Offset(32, 4)
                    rangeData.Value = "(5) Contributions cash flows (normal life)"

                    rangeData = AcumulatedRangeDB.Offset(32, 5)
                    rangeData.Value = "(6) Contributions cash flows (disabled life)"

                    rangeData = AcumulatedRangeDB.Offset(32, 6)
                    rangeData.Value = "(7) Contributions cash flows (dependents)"

                    rangeData = AcumulatedRangeDB.Offset(32, 7)
                    rangeData.Value = "(8) Benefits cash flows (normal life)"

                    rangeData = AcumulatedRangeDB.Offset(32, 8)
                    rangeData.Value = "(9) Benefits cash flows (disabled life)"

                    rangeData = AcumulatedRangeDB.Offset(32, 9)
                    rangeData.Value = "(10) Benefits cash flows (dependents)"

                    rangeData = AcumulatedRangeDB.Offset(32, 10)
                    rangeData.Value = "(11) Forward curve"

                    rangeData = AcumulatedRangeDB.Offset(32, 11)
                    rangeData.Value = "(12) Discount factors"

                    rangeData = AcumulatedRangeDB.Offset(32, 12)
                    rangeData.Value = "(13) Present value of cash flows (without life insurance)"

                    rangeData = AcumulatedRangeDB.Offset(32, 13)
                    rangeData.Value = "(14) Present value of cash flows (life insurance)"


                    ' The list separator from Excel's options is needed because the replacement
                    ' text below is inserted into the formula as the user sees it, which uses the
                    ' local separator rather than the comma.
                    formulaseparator = cExcelOptions_FormulaSeparator()

                    ' The array starts on the same row as the first projected age, one column to
                    ' its right, so its rows line up with the age column.
                    rangeData = AcumulatedRangeDB.Offset(33, 1)
                    offsetFila = 0
                    offsetColumna = 0

                    ' These sizes fix the block at 131 rows by 13 columns. The block does not grow
                    ' or shrink with any input value.
                    RowNumber = 131
                    ColumnNumber = 13

                    ' The cell at row 131, column 13 marks the far corner when the block is
                    ' measured relative to rangeData.
                    endingCell = ExcelApp.Cells(RowNumber, ColumnNumber)


                    rangeData = rangeData.Offset(offsetFila, offsetColumna)

                    ' Range.Range called on a Range treats its arguments relative to that range:
                    ' A1 becomes rangeData itself and M131 the cell 130 rows down and 12 columns
                    ' right. With rangeData at C35 the block is C35:O165.
                    rangeData = rangeData.Range(beginCell, endingCell)

                    ' Select raises an error when the sheet holding the block is not active. It
                    ' also leaves the block selected once the macro ends.
                    rangeData.Select()

                    ' The doubled quotes put real quote marks in the text, so the placeholder
                    ' enters the formula as a string literal and the first assignment parses as a
                    ' valid formula.
                    beginCol = """formulapartII"""

                    ' FormulaArray accepts only a limited formula length, so the formula is
                    ' written in two steps. This first assignment carries the first 10 of the
                    ' function's 30 arguments, in English comma syntax, and ends with the quoted
                    ' placeholder as an extra argument. Entering it once over the whole range
                    ' makes a single array formula shared by all 131×13 cells.
                    rangeData.FormulaArray = "=sActuarialCashFlows(" + WorkerContributionrate + "," + WorkerContributionratePension + "," + WorkerContributionrateAnnuity + "," + AdministrativeCost + "," + CurrentGrossSalary + "," + CurrentAge + "," + RetirementAge + ",sActuarialFlatRateVector(" + GrowthRateofWorkerSalary + "),sActuarialFlatRateVector(" + GrowthRateofRetiredPension + "),sMxElemMult(sActuarialqxVector(" + DisabilityEntranceTable + "),sActuarialDummyVector(" + LimitingAgeToBecomeDisabled + ",1))," + beginCol + ")"

                    ' Replace searches the formula text of the block for the quoted token,
                    ' including its quotes, and swaps in the remaining 20 arguments joined by the
                    ' local separator. After the swap the call holds 30 arguments: 31 input cells,
                    ' two of which are combined into one argument. xlPart is needed because the
                    ' token is only part of the formula.
                    rangeData.Replace(beginCol, LifeTablenormallife + formulaseparator + LifeTabledisabledlife + formulaseparator + CurrentSocialSecurityReferenceBenefit + formulaseparator + "sActuarialFlatRateVector(" + GrowthRateofSocialSecurityReferenceBenefit + ")" + formulaseparator + IsNormal + formulaseparator + "sActuarialFlatRateVector(" + ForwardInterestRateCurve + ")" + formulaseparator + Lifetabledependent + formulaseparator + ExpectedInflationRate + formulaseparator + LifeInsuranceBenefitPercentOverSalary + formulaseparator + AgeAtWedding + formulaseparator + Childrenmaximumagetoreceivebenefits + formulaseparator + PartnerAge + formulaseparator + FirstChildAge + formulaseparator + SecondChildAge + formulaseparator + ThirdChildAge + formulaseparator + FourthChildAge + formulaseparator + FifthChildAge + formulaseparator + ExtraWorkerContribution + formulaseparator + RetirementBenefitConversionRate + formulaseparator + DependentBenefitConversionRate, LookAt:=Excel.XlLookAt.xlPart, MatchCase:=False)


                ' Uses the same 31 inputs at the same offsets as the cash-flow layout, then a
                ' single liability cell directly below them.
                Case "Pension (liability)"

                    endingCell = ExcelApp.Cells(131, 13)

                    rangeData = AcumulatedRangeDB.Offset(0, 0)

                    rangeData.Value = "Retired contribution"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.05
                    WorkerContributionrate = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(1, 0)

                    rangeData.Value = "Worker contribution rate over gross salary"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0
                    WorkerContributionratePension = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(2, 0)

                    rangeData.Value = "Worker contribution rate over net salary (gross - social security)"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.1
                    WorkerContributionrateAnnuity = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(3, 0)

                    rangeData.Value = "Administrative costs"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.1
                    AdministrativeCost = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(4, 0)
                    rangeData.Value = "Current gross salary (annual)"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 100000
                    CurrentGrossSalary = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(5, 0)
                    rangeData.Value = "Current age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 30
                    CurrentAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(6, 0)
                    rangeData.Value = "Retirement age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 65
                    RetirementAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(7, 0)
                    rangeData.Value = "Growth (real) rate of worker salary"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.03
                    GrowthRateofWorkerSalary = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(8, 0)
                    rangeData.Value = "Growth (real) rate of retired pension"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0
                    GrowthRateofRetiredPension = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(9, 0)
                    rangeData.Value = "Disability entrance table"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    DisabilityEntranceTable = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(10, 0)
                    rangeData.Value = "Life table normal life"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    LifeTablenormallife = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(11, 0)
                    rangeData.Value = "Life table disabled life"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    LifeTabledisabledlife = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(12, 0)
                    rangeData.Value = "Current Social Security reference benefit (annual)"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 30000
                    CurrentSocialSecurityReferenceBenefit = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(13, 0)
                    rangeData.Value = "Growth (real) rate of Social Security reference benefit"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.01
                    GrowthRateofSocialSecurityReferenceBenefit = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(14, 0)
                    rangeData.Value = "Is normal"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = True
                    IsNormal = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(15, 0)
                    rangeData.Value = "Forward (real) interest rate curve"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.05
                    ForwardInterestRateCurve = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(16, 0)
                    rangeData.Value = "Life table dependent"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    Lifetabledependent = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(17, 0)
                    rangeData.Value = "Expected inflation rate"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.05
                    ExpectedInflationRate = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(18, 0)
                    rangeData.Value = "Life insurance benefit (% over salary) "
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0.08333333333333333
                    LifeInsuranceBenefitPercentOverSalary = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(19, 0)
                    rangeData.Value = "Age at wedding"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 27
                    AgeAtWedding = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(20, 0)
                    rangeData.Value = "Children maximum age to receive benefits"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 20
                    Childrenmaximumagetoreceivebenefits = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(21, 0)
                    rangeData.Value = "Partner age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 28
                    PartnerAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(22, 0)
                    rangeData.Value = "First child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    FirstChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(23, 0)
                    rangeData.Value = "Second child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = -2
                    SecondChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(24, 0)
                    rangeData.Value = "Third child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 131
                    ThirdChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(25, 0)
                    rangeData.Value = "Fourth child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 131
                    FourthChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(26, 0)
                    rangeData.Value = "Fifth child age"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 131
                    FifthChildAge = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(27, 0)
                    rangeData.Value = "Extra worker contribution"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 0
                    ExtraWorkerContribution = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(28, 0)
                    rangeData.Value = "Limiting age to become disabled"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 130
                    LimitingAgeToBecomeDisabled = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(29, 0)
                    ' This label is worded differently from the cash-flow layout, but the cell
                    ' sits at the same offset and feeds the same argument position.
                    rangeData.Value = "Retirement salary conversion rate"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    RetirementBenefitConversionRate = rangeData.Address()

                    rangeData = AcumulatedRangeDB.Offset(30, 0)
                    rangeData.Value = "Dependent benefit conversion rate"
                    rangeData = rangeData.Offset(0, 1)
                    rangeData.Value = 1
                    DependentBenefitConversionRate = rangeData.Address()

                    ' The result row sits at offset 31, immediately after the last input. With
                    ' anchor A1 the label is in A32 and the formula in B32.
                    rangeData = AcumulatedRangeDB.Offset(31, 0)
                    rangeData.Value = "Actuarial liability"
                    rangeData = AcumulatedRangeDB.Offset(31, 1)
                    ' This one-cell Formula carries all 30 arguments in a single assignment, with
                    ' commas, in the same order as the two-part cash-flow formula: the first 10
                    ' match the array formula and the next 20 match the replacement text. Any
                    ' argument added to one formula has to be added in the same place in the
                    ' other.
                    rangeData.Formula = "=sActuarialBenefitsLiability(" + WorkerContributionrate + "," + WorkerContributionratePension + "," + WorkerContributionrateAnnuity + "," + AdministrativeCost + "," + CurrentGrossSalary + "," + CurrentAge + "," + RetirementAge + ",sActuarialFlatRateVector(" + GrowthRateofWorkerSalary + "),sActuarialFlatRateVector(" + GrowthRateofRetiredPension + "),sMxElemMult(sActuarialqxVector(" + DisabilityEntranceTable + "),sActuarialDummyVector(" + LimitingAgeToBecomeDisabled + ",1))," + LifeTablenormallife + "," + LifeTabledisabledlife + "," + CurrentSocialSecurityReferenceBenefit + ",sActuarialFlatRateVector(" + GrowthRateofSocialSecurityReferenceBenefit + ")," + IsNormal + ",sActuarialFlatRateVector(" + ForwardInterestRateCurve + ")," + Lifetabledependent + "," + ExpectedInflationRate + "," + LifeInsuranceBenefitPercentOverSalary + "," + AgeAtWedding + "," + Childrenmaximumagetoreceivebenefits + "," + PartnerAge + "," + FirstChildAge + "," + SecondChildAge + "," + ThirdChildAge + "," + FourthChildAge + "," + FifthChildAge + "," + ExtraWorkerContribution + "," + RetirementBenefitConversionRate + "," + DependentBenefitConversionRate + ")"

                ' Layout with anchor A1: inputs in A1:B7, the selected table's name in C2, and the
                ' present value in B8.
                Case "Annuity (liability)"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(0, 0)

                    rangeCell.Value = "Forward (real) interest rate curve"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 0.05
                    ForwardInterestRateCurve = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(1, 0)

                    rangeCell.Value = "Normal life table"
                    rangeCell = rangeCell.Offset(0, 1)
                    ' The default table number comes from a shared setting rather than a literal,
                    ' so the template starts with whatever table is currently selected there.
                    rangeCell.Value = SAFEActuarialGlobals.globalActuarialSelectedTableNumber
                    LifeTablenormallife = rangeCell.Address()

                    rangeCell = rangeCell.Offset(0, 1)
                    ' The table-name formula sits in the third column and follows the number cell,
                    ' so changing the table number refreshes the name shown.
                    rangeCell.Formula = "=sActuarialTableName(" + LifeTablenormallife + ")"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(2, 0)

                    rangeCell.Value = "Current age"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 30
                    CurrentAge = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(3, 0)

                    rangeCell.Value = "Number of payments"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 131
                    ' From here on, AdministrativeCost, CurrentGrossSalary,
                    ' GrowthRateofWorkerSalary and GrowthRateofRetiredPension hold the addresses
                    ' of the payment-count, end-of-year flag, annuity growth and annuity value
                    ' cells.
                    AdministrativeCost = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(4, 0)

                    rangeCell.Value = "Payment at end of year"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = True
                    CurrentGrossSalary = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(5, 0)

                    rangeCell.Value = "Annuity growth rate"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 0
                    GrowthRateofWorkerSalary = rangeCell.Address()


                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(6, 0)

                    rangeCell.Value = "Current annuity value"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 1
                    GrowthRateofRetiredPension = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(7, 0)

                    rangeCell.Value = "Annuity (present value)"
                    rangeCell = rangeCell.Offset(0, 1)

                    ' The function's result is multiplied by the annuity value cell. With the
                    ' default value 1 the cell shows the raw function result, and entering 1000
                    ' there scales the result by 1000.
                    rangeCell.Formula = "=sActuarialAnnuityLiability(sActuarialFlatRateVector(" + ForwardInterestRateCurve + ")," + LifeTablenormallife + "," + CurrentAge + "," + AdministrativeCost + "," + CurrentGrossSalary + "," + GrowthRateofWorkerSalary + ")*" + GrowthRateofRetiredPension

                ' Layout with anchor A1: the same seven inputs as the annuity liability layout,
                ' row 8 left empty, headers in A9:C9, and the array in A10:C140.
                Case "Annuity (cash flows)"

                    rangeCell = AcumulatedRangeDB

                    rangeCell = rangeCell.Offset(0, 0)

                    rangeCell.Value = "Forward (real) interest rate curve"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 0.05
                    ForwardInterestRateCurve = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(1, 0)

                    rangeCell.Value = "Normal life table"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = SAFEActuarialGlobals.globalActuarialSelectedTableNumber
                    LifeTablenormallife = rangeCell.Address()

                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Formula = "=sActuarialTableName(" + LifeTablenormallife + ")"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(2, 0)

                    rangeCell.Value = "Current age"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 30
                    CurrentAge = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(3, 0)

                    rangeCell.Value = "Number of payments"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 131
                    AdministrativeCost = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(4, 0)

                    rangeCell.Value = "Payment at end of year"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = True
                    CurrentGrossSalary = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(5, 0)

                    rangeCell.Value = "Annuity growth rate"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 0
                    GrowthRateofWorkerSalary = rangeCell.Address()


                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(6, 0)

                    rangeCell.Value = "Current annuity value"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 1
                    GrowthRateofRetiredPension = rangeCell.Address()

                    ' Three headers label the three columns of the array block below, in order.
                    rangeData = AcumulatedRangeDB.Offset(8, 0)
                    rangeData.Value = "Cash flows (not discounted)"
                    rangeData = AcumulatedRangeDB.Offset(8, 1)
                    rangeData.Value = "Cash flows (actuarial discounted)"
                    rangeData = AcumulatedRangeDB.Offset(8, 2)
                    rangeData.Value = "Cash flows (actuarial and financial discounted)"

                    ' The block starts at row offset 9, directly under the headers, and spans 131
                    ' rows by 3 columns.
                    rangeCell = AcumulatedRangeDB
                    offsetFila = 9
                    offsetColumna = 0

                    RowNumber = 131
                    ColumnNumber = 3

                    endingCell = ExcelApp.Cells(RowNumber, ColumnNumber)


                    rangeCell = rangeCell.Offset(offsetFila, offsetColumna)

                    ' Same relative sizing as the pension block. With the top-left at A10, the
                    ' A1-to-C131 span becomes A10:C140.
                    rangeCell = rangeCell.Range(beginCell, endingCell)

                    rangeCell.Select()

                    ' This formula is short enough to go into FormulaArray in one step.
                    ' Multiplying the whole array by the single value cell scales each of its 393
                    ' elements, for example every flow times 1000 if the value cell holds 1000.
                    rangeCell.FormulaArray = "=sActuarialAnnuityCashFlows(sActuarialFlatRateVector(" + ForwardInterestRateCurve + ")," + LifeTablenormallife + "," + CurrentAge + "," + AdministrativeCost + "," + CurrentGrossSalary + "," + GrowthRateofWorkerSalary + ")*" + GrowthRateofRetiredPension


                ' Layout with anchor A1: five inputs in A1:B5, the table name in C2, and the
                ' result in B6. There is no end-of-year flag and no growth rate here.
                Case "Assurance (liability)"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(0, 0)

                    rangeCell.Value = "Forward (real) interest rate curve"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 0.05
                    ForwardInterestRateCurve = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(1, 0)

                    rangeCell.Value = "Normal life table"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = SAFEActuarialGlobals.globalActuarialSelectedTableNumber
                    LifeTablenormallife = rangeCell.Address()

                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Formula = "=sActuarialTableName(" + LifeTablenormallife + ")"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(2, 0)

                    rangeCell.Value = "Current age"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 30
                    CurrentAge = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(3, 0)

                    rangeCell.Value = "Number of payments"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 131
                    AdministrativeCost = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(4, 0)

                    rangeCell.Value = "Assurance value"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 1
                    ' CurrentGrossSalary holds the address of the assurance value cell, which
                    ' multiplies the result below.
                    CurrentGrossSalary = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(5, 0)

                    ' This label text is written beside the assurance result unchanged, so any
                    ' rename is made in this string.
                    rangeCell.Value = "Annuity (present value)"
                    rangeCell = rangeCell.Offset(0, 1)

                    ' The function takes four arguments, and its result is scaled by the assurance
                    ' value cell. With the default 1 the cell shows the unscaled value.
                    rangeCell.Formula = "=sActuarialAssuranceLiability(sActuarialFlatRateVector(" + ForwardInterestRateCurve + ")," + LifeTablenormallife + "," + CurrentAge + "," + AdministrativeCost + ")*" + CurrentGrossSalary


                ' Layout with anchor A1: the same five inputs as the assurance liability layout,
                ' headers in A7:C7, and the array in A8:C138.
                Case "Assurance (cash flows)"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(0, 0)

                    rangeCell.Value = "Forward (real) interest rate curve"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 0.05
                    ForwardInterestRateCurve = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(1, 0)

                    rangeCell.Value = "Normal life table"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = SAFEActuarialGlobals.globalActuarialSelectedTableNumber
                    LifeTablenormallife = rangeCell.Address()

                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Formula = "=sActuarialTableName(" + LifeTablenormallife + ")"

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(2, 0)

                    rangeCell.Value = "Current age"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 30
                    CurrentAge = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(3, 0)

                    rangeCell.Value = "Number of payments"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 131
                    AdministrativeCost = rangeCell.Address()

                    rangeCell = AcumulatedRangeDB
                    rangeCell = rangeCell.Offset(4, 0)

                    rangeCell.Value = "Assurance value"
                    rangeCell = rangeCell.Offset(0, 1)
                    rangeCell.Value = 1
                    CurrentGrossSalary = rangeCell.Address()

                    ' The headers go directly under the last input at offset 6. No blank row is
                    ' left, unlike the annuity cash-flow layout.
                    rangeData = AcumulatedRangeDB.Offset(6, 0)
                    rangeData.Value = "Cash flows (not discounted)"
                    rangeData = AcumulatedRangeDB.Offset(6, 1)
                    rangeData.Value = "Cash flows (actuarial discounted)"
                    rangeData = AcumulatedRangeDB.Offset(6, 2)
                    rangeData.Value = "Cash flows (actuarial and financial discounted)"

                    ' The block starts at offset 7 and spans 131 rows by 3 columns, the same shape
                    ' as the annuity cash-flow block.
                    rangeCell = AcumulatedRangeDB
                    offsetFila = 7
                    offsetColumna = 0

                    RowNumber = 131
                    ColumnNumber = 3

                    endingCell = ExcelApp.Cells(RowNumber, ColumnNumber)


                    rangeCell = rangeCell.Offset(offsetFila, offsetColumna)

                    rangeCell = rangeCell.Range(beginCell, endingCell)

                    rangeCell.Select()

                    ' The whole result array is multiplied by the assurance value cell. The
                    ' formula is short enough for one FormulaArray assignment.
                    rangeCell.FormulaArray = "=sActuarialAssuranceCashFlows(sActuarialFlatRateVector(" + ForwardInterestRateCurve + ")," + LifeTablenormallife + "," + CurrentAge + "," + AdministrativeCost + ")*" + CurrentGrossSalary


            End Select

        Catch
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace.
            Throw
        Finally

            ' ReleaseComObject lowers the reference count of each wrapper these variables still
            ' hold. Being in Finally, it runs after a normal finish and after a rethrow alike.
            If Not IsNothing(rangeCell) Then Marshal.ReleaseComObject(rangeCell)
            If Not IsNothing(rangeData) Then Marshal.ReleaseComObject(rangeData)

            ' The anchor is released after the cursors. All of them are Offsets of it, but each is
            ' a separate COM reference.
            If Not IsNothing(AcumulatedRangeDB) Then Marshal.ReleaseComObject(AcumulatedRangeDB)

            ' beginCell and endingCell are released last. The IsNothing checks cover branches that
            ' never assigned endingCell and failures that happen before these lines run.
            If Not IsNothing(beginCell) Then Marshal.ReleaseComObject(beginCell)
            If Not IsNothing(endingCell) Then Marshal.ReleaseComObject(endingCell)
        End Try
    End Sub

#End Region

End Class
