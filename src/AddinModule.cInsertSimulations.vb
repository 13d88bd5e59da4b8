Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Writes the template chosen by Item at the location given by Rangeaddress. Each input gets
    ''' its label in the first column and its default in the next, and the formulas refer to those
    ''' inputs by address, so users can edit the defaults and the results follow. Item must equal
    ''' one of the Case labels exactly; any other text writes nothing.
    ''' </summary>
    Public Sub cInsertSimulations_ActuarialRandomVariable(Item As String, Rangeaddress As String)
        ' Anchor cell of the template. It is not reassigned after the two calls at the top of Try,
        ' and every Offset in every Case is measured from it. Moving a piece of a template
        ' therefore means changing only its offsets, never this variable.
        Dim xRng As Excel.Range = Nothing
        ' Holds cell (1,1) of ExcelApp.Cells. The cash-flow template uses it only as a corner
        ' inside xOffset.Range, where it is read relative to xOffset, so its absolute place on the
        ' sheet does not decide where the block lands.
        Dim StartRng As Excel.Range = Nothing
        ' One cursor reused for every label, input and formula cell. Each assignment replaces the
        ' Range it held before, and whatever it holds when the method leaves is the one Finally
        ' releases.
        Dim xOffset As Excel.Range = Nothing
        ' Each String variable from here down receives the absolute A1 address of one input cell,
        ' and only the Case that writes that input sets it. Formulas are built by joining these
        ' addresses, so a variable that a Case never sets stays Nothing in that Case.
        Dim xLifeTable As String = Nothing
        ' Set in three templates. In the first two it holds the Age input.
        Dim xAge As String = Nothing
        Dim xNumberPerson As String = Nothing
        ' Only ever read inside sActuarialDummyVector(...,1), never as a top-level formula
        ' argument. Every template with a disability entrance table writes this input with the
        ' default 130.
        Dim xLimitingAge As String = Nothing
        ' In most templates this holds the Is normal cell, which contains TRUE. The population
        ' template reuses it for a numeric age input.
        Dim xIsNormal As String = Nothing
        ' The normal-life and disabled-life table cells are always passed side by side, normal
        ' first, directly after the sMxElemMult disability expression in every formula that takes
        ' them.
        Dim xLifeTableNormalLife As String = Nothing
        Dim xLifeTableDisabledLife As String = Nothing
        ' Current age feeds the result formula and, in the pension-situation and cash-flow
        ' templates, also sActuarialxForecastVector for the age column, so one edit in the sheet
        ' moves both.
        Dim xCurrentAge As String = Nothing
        Dim xRetirementAge As String = Nothing
        Dim xLifeTableDependent As String = Nothing
        Dim xAgeAtWedding As String = Nothing
        Dim xAgeAtChildhood As String = Nothing
        Dim xPartnerAge As String = Nothing
        ' The partner age and the five child ages are always passed as six consecutive arguments
        ' in this order, right after the age-at-wedding and maximum-child-age inputs.
        Dim xFirstChildAge As String = Nothing
        Dim xSecondChildAge As String = Nothing
        Dim xThirdChildAge As String = Nothing
        Dim xFourthChildAge As String = Nothing
        Dim xFifthChildAge As String = Nothing
        ' Used only by the two thirty-argument pension formulas, where it is the third argument
        ' from the end.
        Dim xExtraWorkerContribution As String = Nothing
        Dim xRetiredContributionRate As String = Nothing
        Dim xWorkerContributionRateCapital As String = Nothing
        Dim xWorkerContributionRateIncome As String = Nothing
        Dim xAdministrativeCosts As String = Nothing
        Dim xGrossSalary As String = Nothing
        Dim xWorkerGrowthRate As String = Nothing
        Dim xRetiredPensionRate As String = Nothing
        ' The retirement and dependent conversion rates are the last two arguments of both pension
        ' formulas. xConversionFactorDisabled holds the cell labelled Dependent benefit conversion
        ' rate.
        Dim xConversionFactorRetirement As String = Nothing
        Dim xConversionFactorDisabled As String = Nothing
        Dim xSocialSecurityReferenceBenefit As String = Nothing
        Dim xSocialSecurityGrowthRate As String = Nothing
        ' The forward curve, both growth rates and the Social Security growth rate are single
        ' cells. The pension formulas wrap each one in sActuarialFlatRateVector, so it enters the
        ' calculation as a vector built from one number.
        Dim xForwardCurve As String = Nothing
        Dim xInflationRate As String = Nothing
        Dim xPercentageBenefit As String = Nothing
        ' Second corner given to xOffset.Range in the cash-flow template. Both pension templates
        ' set it to cell (131,13) on entry, and Finally releases it when it is set.
        Dim RangeStart As Excel.Range = Nothing
        ' StartColumn, StartRow, EndRow and EndColumn are read only in the cash-flow template,
        ' where they place and size the array block.
        Dim StartColumn As Integer
        Dim StartRow As Integer
        ' Holds the quoted placeholder that goes into the array formula. Its text has to match the
        ' search string given to Replace.
        Dim C As String
        Dim EndRow As Integer
        Dim EndColumn As Integer
        ' Set only in the cash-flow template, from cExcelOptions_FormulaSeparator, and used only
        ' to join the arguments that Replace inserts.
        Dim Separator As String = Nothing
        Dim SelectedItem As String
        Dim cBaseList() As String = {"Life and dead binary vector",
                                     "Death age",
                                     "Population death ages",
                                     "Normal and disabled live binary vectors",
                                     "Death/become disabled ages",
                                     "Living normal or disabled population",
                                     "Pension situation binary vectors",
                                     "Pension cash flows",
                                     "Pension liability"}
        ' An exception stops the template part-way and is passed on to the caller. Cells already written stay
        ' on the sheet, and Finally still releases the ranges.
        Try
            ' Every template cell is placed by Offset from xRng, so all row and column numbers
            ' below are relative to this cell.
            xRng = cGetRangeFullAddress(Rangeaddress)
            ' This second result is the Range that xRng keeps and that Finally releases. Every
            ' Offset below starts from it.
            xRng = cGetArrayTopLeftCell(xRng)

            ' Only the cash-flow template uses StartRng, as the first corner of its output block.
            StartRng = ExcelApp.Cells(1, 1)
            ' Strings are compared under the project's Option Compare setting. With Binary, a
            ' label that differs only in letter case or by a trailing space matches no Case. No
            ' error is raised, and control goes straight to Finally.
            Select Case Item
                ' Example with the anchor at A1: the inputs land in B1 and B2. The age formula
                ' goes in A5, and B5 gets =sActuarialRANDqxVector($B$1,$B$2).
                Case "Life and dead binary vector"

                    ' Offset(0,0) returns a new Range for the anchor cell itself, so xOffset can
                    ' move on without touching xRng.
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Life table"
                    xOffset = xOffset.Offset(0, 1)
                    ' The default 1 only fills the input cell. The formula reads the cell, so a
                    ' user's edit there replaces this constant.
                    xOffset.Value = 1
                    ' Address with default arguments gives an absolute reference such as $B$1 with
                    ' no sheet name, so the formulas keep pointing at these input cells if they
                    ' are copied or filled.
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    ' Row offset 1 holds Age, default 0, directly under the life-table input.
                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' Header of the age column, at row offset 3, column 0, two rows below the Age
                    ' input.
                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(1, 0)
                    ' sActuarialx takes no arguments, so unlike the vector beside it, this column
                    ' does not react when the inputs are edited.
                    xOffset.Formula = "=sActuarialx()"
                    ' cMultipleValuesFormula takes no arguments and is called right after this
                    ' Select, so the formula has to be written and its cell selected first; keep
                    ' the three steps together and in this order.
                    xOffset.Select()

                    ' cMultipleValuesFormula is called once for each vector column, each time
                    ' straight after that column's top cell has been selected.
                    cMultipleValuesFormula()

                    ' Header of the result column, on the same row as the age header.
                    xOffset = xRng.Offset(3, 1)
                    xOffset.Value = "Alive=0, Dead=1"
                    xOffset = xOffset.Offset(1, 0)
                    ' The result vector sits in column 1 beside the age column, both starting one
                    ' row below their headers at row offset 3, after the two input rows and one
                    ' blank row.
                    xOffset.Formula = "=sActuarialRANDqxVector(" & xLifeTable & "," & xAge & ")"
                    ' Selecting the result cell moves the selection off the age column before the
                    ' second call.
                    xOffset.Select()
                    cMultipleValuesFormula()

                ' Example with the anchor at C5: label C5 and formula D5, Life table input D6, Age
                ' input D7. D5 then holds =sActuarialRANDqxValue($D$6,$D$7).
                Case "Death age"

                    ' The inputs start one row lower than in the other templates because row
                    ' offset 0 is kept for the result, which is written last.
                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Life table"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' Unlike the other templates, the result goes in the first row with the inputs
                    ' below it. It is a single cell, so there is no Select or
                    ' cMultipleValuesFormula step.
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Death age"
                    xOffset = xOffset.Offset(0, 1)
                    ' Writing the result last means both input addresses are already stored when
                    ' this string is built.
                    xOffset.Formula = "=sActuarialRANDqxValue(" & xLifeTable & "," & xAge & ")"

                ' Layout: three inputs at row offsets 0 to 2, row 3 blank, headers at row 4,
                ' vectors from row 5. With the anchor at A1, B6 reads
                ' =sActuarialRANDqxVectorPopulation($B$1,$B$2,$B$3), where B2 is Population size
                ' and B3 is Population age.
                Case "Population death ages"
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Life table"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Population size"
                    xOffset = xOffset.Offset(0, 1)
                    ' Population size defaults to 100, and this cell becomes the formula's second
                    ' argument.
                    xOffset.Value = 100
                    xAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Population age"
                    xOffset = xOffset.Offset(0, 1)
                    ' Population age defaults to 0, and this cell becomes the third argument.
                    xOffset.Value = 0
                    xNumberPerson = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' Row offset 3 is left blank between the inputs and the table.
                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(1, 0)
                    xOffset.Formula = "=sActuarialx()"
                    ' The same select-then-call pair as in the first template.
                    xOffset.Select()

                    cMultipleValuesFormula()

                    ' The Deaths header sits in column 1, beside Age.
                    xOffset = xRng.Offset(4, 1)
                    xOffset.Value = "Deaths"
                    xOffset = xOffset.Offset(1, 0)
                    ' The arguments follow the variables, not the labels: in this template xAge
                    ' holds the population-size cell and xNumberPerson the population-age cell.
                    xOffset.Formula = "=sActuarialRANDqxVectorPopulation(" & xLifeTable & "," & xAge & "," & xNumberPerson & ")"
                    ' Selects the Deaths formula cell so that the call below acts on it.
                    xOffset.Select()

                    cMultipleValuesFormula()

                ' Layout: six inputs at row offsets 0 to 5, row 6 blank, headers at row 7, vectors
                ' from row 8. With the anchor at A1, B9 reads
                ' =sActuarialRAND3qxVector(sMxElemMult(sActuarialqxVector($B$1),sActuarialDummyVector($B$5,1)),$B$2,$B$3,$B$4,$B$6).
                Case "Normal and disabled life binary vectors"
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Disability entrance table"
                    xOffset = xOffset.Offset(0, 1)
                    ' The Disability entrance table cell is stored in xLifeTable. In this and
                    ' every later template that variable points at the disability table, which is
                    ' the one passed to sActuarialqxVector.
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Life table normal life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableNormalLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Life table disabled life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDisabledLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    ' Age defaults to 0 here, whereas the pension templates use a Current age
                    ' default of 30.
                    xCurrentAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Limiting age to become disabled"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 130
                    xLimitingAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(5, 0)
                    xOffset.Value = "Is normal"
                    xOffset = xOffset.Offset(0, 1)
                    ' Written as a Boolean, so the cell holds TRUE rather than text.
                    xOffset.Value = True
                    xIsNormal = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' Row offset 6 is left blank, so the table begins at row offset 7.
                    xOffset = xRng.Offset(7, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(1, 0)
                    xOffset.Formula = "=sActuarialx()"
                    xOffset.Select()

                    ' The age column is handled by cMultipleValuesFormula before the result
                    ' formula is written.
                    cMultipleValuesFormula()

                    ' Columns 2 and 3 get headers only; no formula is written under them. The one
                    ' formula goes in column 1 below.
                    xOffset = xRng.Offset(7, 2)
                    xOffset.Value = "Normal Alive=0, Dead=1"
                    xOffset = xRng.Offset(7, 3)
                    xOffset.Value = "Disabled Alive=0, Dead=1"

                    ' The result header is written last, so the Offset(1,0) that follows lands on
                    ' the formula cell.
                    xOffset = xRng.Offset(7, 1)
                    xOffset.Value = "Normal=1, Disabled=0"
                    xOffset = xOffset.Offset(1, 0)
                    ' The disability-table expression passed first is built the same way in every
                    ' template that uses a disability entrance table; keep these copies in step
                    ' when changing it.
                    xOffset.Formula = "=sActuarialRAND3qxVector(sMxElemMult(sActuarialqxVector(" & xLifeTable & ")," &
                                                               "sActuarialDummyVector(" & xLimitingAge & ",1))," & xLifeTableNormalLife & "," & xLifeTableDisabledLife & "," & xCurrentAge & "," & xIsNormal & ")"
                    ' After the disability expression come the normal-life table, the
                    ' disabled-life table, Age and Is normal. That order skips Limiting age, which
                    ' sits between Age and Is normal on the sheet but is passed inside the first
                    ' argument.
                    xOffset.Select()
                    cMultipleValuesFormula()

                ' Layout: the same six inputs and defaults as the previous template at row offsets
                ' 0 to 5, then headers at row 6 with no blank row, and the formula at row 7,
                ' column 0. With the anchor at A1 the formula goes in A8.
                Case "Death/become disabled ages"
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Disability entrance table"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Life table normal life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableNormalLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Life table disabled life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDisabledLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xCurrentAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Limiting age to become disabled"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 130
                    xLimitingAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(5, 0)
                    xOffset.Value = "Is normal"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = True
                    xIsNormal = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' Entry age disability is a header over column 0, not an input label, and no
                    ' value is written beside it.
                    xOffset = xRng.Offset(6, 0)
                    xOffset.Value = "Entry age disability"
                    xOffset = xRng.Offset(6, 1)
                    xOffset.Value = "Death age normal life"
                    xOffset = xRng.Offset(6, 2)
                    xOffset.Value = "Death age disabled life"

                    ' The formula sits under the first header in column 0, not in column 1 as in
                    ' the vector templates.
                    xOffset = xRng.Offset(7, 0)
                    ' A single formula at row offset 7, column 0, under the three headers of row
                    ' offset 6.
                    xOffset.Formula = "=sActuarialRAND3qxValue(sMxElemMult(sActuarialqxVector(" & xLifeTable & ")," &
                                                               "sActuarialDummyVector(" & xLimitingAge & ",1))," & xLifeTableNormalLife & "," & xLifeTableDisabledLife & "," & xCurrentAge & "," & xIsNormal & ")"
                    ' Select and cMultipleValuesFormula run here as they do for the vector
                    ' columns, with the formula cell in column 0.
                    xOffset.Select()
                    cMultipleValuesFormula()

                ' Layout: six inputs at row offsets 0 to 5, headers at row 6 with no blank row,
                ' vectors from row 7. There is no Age or Is normal input; Initial normal
                ' population size and Population age take those places.
                Case "Deaths of normal or disabled population"
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Disability entrance table"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Life table normal life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableNormalLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Life table disabled life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDisabledLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Initial normal population size"
                    xOffset = xOffset.Offset(0, 1)
                    ' Defaults to 100. The address is stored in xNumberPerson and passed as the
                    ' fourth argument, after the two life tables.
                    xOffset.Value = 100
                    xNumberPerson = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Limiting age to become disabled"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 130
                    xLimitingAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(5, 0)
                    xOffset.Value = "Population age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    ' In this template xIsNormal holds the Population age cell, and the formula's
                    ' last argument receives that cell; there is no Is normal input here.
                    xIsNormal = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' The Age header sits at row offset 6, directly under the last input.
                    xOffset = xRng.Offset(6, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(1, 0)
                    xOffset.Formula = "=sActuarialx()"
                    xOffset.Select()

                    cMultipleValuesFormula()

                    ' Columns 2 to 4 get headers only; the formula is written in column 1 below.
                    xOffset = xRng.Offset(6, 2)
                    xOffset.Value = "Delta alive and disabled lives"
                    xOffset = xRng.Offset(6, 3)
                    xOffset.Value = "Deaths normal lives"
                    xOffset = xRng.Offset(6, 4)
                    xOffset.Value = "Deaths disabled lives"

                    ' The result header is written last, so the next Offset(1,0) lands on the
                    ' formula cell.
                    xOffset = xRng.Offset(6, 1)
                    xOffset.Value = "Delta alive and normal lives"
                    xOffset = xOffset.Offset(1, 0)
                    ' Example with the anchor at A1: disability table B1, normal B2, disabled B3,
                    ' population size B4, limiting age B5, population age B6. The formula goes in
                    ' B8 and ends with ,$B$4,$B$6).
                    xOffset.Formula = "=sActuarialRAND3qxVectorPopulation(sMxElemMult(sActuarialqxVector(" & xLifeTable & ")," &
                                                                "sActuarialDummyVector(" & xLimitingAge & ",1))," & xLifeTableNormalLife & "," & xLifeTableDisabledLife & "," & xNumberPerson & "," & xIsNormal & ")"
                    xOffset.Select()
                    cMultipleValuesFormula()

                ' Layout: sixteen inputs at row offsets 0 to 15, headers at row 16, vectors from
                ' row 17. Rows 0 to 4 follow the disability templates, with Current age default 30
                ' at row 3. Retirement age is at row 5, Is normal at row 6, and rows 7 to 15 hold
                ' the dependent inputs.
                Case "Pension situation binary vectors"
                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Disability entrance table"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Life table normal life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableNormalLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Life table disabled life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDisabledLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Current age"
                    xOffset = xOffset.Offset(0, 1)
                    ' This cell feeds both the age column and the fourth argument of the result
                    ' formula.
                    xOffset.Value = 30
                    xCurrentAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Limiting age to become disabled"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 130
                    xLimitingAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(5, 0)
                    xOffset.Value = "Retirement age"
                    xOffset = xOffset.Offset(0, 1)
                    ' Retirement age defaults to 65 and is the fifth argument.
                    xOffset.Value = 65
                    xRetirementAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(6, 0)
                    xOffset.Value = "Is normal"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = True
                    xIsNormal = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(7, 0)
                    xOffset.Value = "Life table dependent"
                    xOffset = xOffset.Offset(0, 1)
                    ' The dependent life table defaults to 1 and is the seventh argument, right
                    ' after Is normal.
                    xOffset.Value = 1
                    xLifeTableDependent = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(8, 0)
                    xOffset.Value = "Age at wedding"
                    xOffset = xOffset.Offset(0, 1)
                    ' Age at wedding, Children maximum age and Partner age follow as arguments
                    ' eight to ten.
                    xOffset.Value = 27
                    xAgeAtWedding = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(9, 0)
                    xOffset.Value = "Children maximum age to receive benefits"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 20
                    xAgeAtChildhood = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(10, 0)
                    xOffset.Value = "Partner age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 28
                    xPartnerAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(11, 0)
                    xOffset.Value = "First child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    ' The five child ages are arguments eleven to fifteen, the last in the list.
                    xFirstChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(12, 0)
                    xOffset.Value = "Second child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = -2
                    xSecondChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(13, 0)
                    xOffset.Value = "Third child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xThirdChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(14, 0)
                    xOffset.Value = "Fourth child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xFourthChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)
                    xOffset = xRng.Offset(15, 0)
                    xOffset.Value = "Fifth child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xFifthChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    ' The Age header sits at row offset 16, directly under Fifth child age.
                    xOffset = xRng.Offset(16, 0)
                    xOffset.Value = "Age"
                    xOffset = xOffset.Offset(1, 0)
                    ' Here the age column is built from the current-age input, not from the plain
                    ' age vector used by the earlier templates.
                    xOffset.Formula = "=sActuarialxForecastVector(" & xCurrentAge & ")"
                    ' This formula reads xCurrentAge, so row 3 must already have stored that
                    ' address when the string is built.
                    xOffset.Select()

                    cMultipleValuesFormula()


                    ' Column 1 receives the formula output. This code writes no formula under the
                    ' headers of columns 2 to 4.
                    xOffset = xRng.Offset(16, 1)
                    xOffset.Value = "Working"
                    xOffset = xRng.Offset(16, 2)
                    xOffset.Value = "Retirement benefit (normal life)"
                    xOffset = xRng.Offset(16, 3)
                    xOffset.Value = "Retirement benefit (disabled life)"
                    xOffset = xRng.Offset(16, 4)
                    xOffset.Value = "Death pension benefit"


                    ' The formula goes under the Working header, below the four headers of row
                    ' offset 16. It takes sixteen arguments whose order must match the labelled
                    ' inputs as listed.
                    xOffset = xRng.Offset(17, 1)
                    ' With the anchor at A1 the formula goes in B18, and A18 holds
                    ' =sActuarialxForecastVector($B$4). The first argument combines two input
                    ' cells, the disability table and the limiting age. The other fourteen
                    ' arguments follow input rows 1 to 15 in order, leaving out row 4.
                    xOffset.Formula = "=sActuarialRANDqxDependentForecastVector(sMxElemMult(sActuarialqxVector(" & xLifeTable & ")," &
                                                                            "sActuarialDummyVector(" & xLimitingAge & ",1))," & xLifeTableNormalLife & "," & xLifeTableDisabledLife & "," & xCurrentAge & "," & xRetirementAge & "," &
                                                                            xIsNormal & "," & xLifeTableDependent & "," & xAgeAtWedding & "," & xAgeAtChildhood & "," & xPartnerAge & "," &
                                                                            xFirstChildAge & "," & xSecondChildAge & "," & xThirdChildAge & "," & xFourthChildAge & "," & xFifthChildAge & ")"
                    ' Select and call for the result column, in the same order as for the age
                    ' column.
                    xOffset.Select()
                    cMultipleValuesFormula()

                ' Layout: thirty-one inputs at row offsets 0 to 30, row 31 blank, headers (1) to
                ' (14) at row 32, and results from row 33. The age vector goes in column 0 and a
                ' 131-by-13 array block in columns 1 to 13.
                Case "Pension (cash flows)"
                    ' This cell is assigned again from EndRow and EndColumn before the block is
                    ' built.
                    RangeStart = ExcelApp.Cells(131, 13)

                    ' Input rows 0 to 30 match the liability template one for one, with the same
                    ' labels and defaults; make any change to an input row in both.
                    xOffset = xRng.Offset(0, 0)
                    ' For input rows 0 to 27, the input at row offset r is argument r+1 of both
                    ' pension formulas. Row 28 (Limiting age) goes inside argument 10, and rows 29
                    ' and 30 are arguments 29 and 30.
                    xOffset.Value = "Retired contribution"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.05
                    xRetiredContributionRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Worker contribution rate over gross salary"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xWorkerContributionRateCapital = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Worker contribution rate over net salary (gross - social security)"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.1
                    xWorkerContributionRateIncome = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Administrative costs"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.1
                    xAdministrativeCosts = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Current gross salary (annual)"
                    xOffset = xOffset.Offset(0, 1)
                    ' Gross salary defaults to 100000 and is argument 5.
                    xOffset.Value = 100000
                    xGrossSalary = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(5, 0)
                    xOffset.Value = "Current age"
                    xOffset = xOffset.Offset(0, 1)
                    ' Argument 6, and also the input of the projected-age column.
                    xOffset.Value = 30
                    xCurrentAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(6, 0)
                    xOffset.Value = "Retirement age"
                    xOffset = xOffset.Offset(0, 1)
                    ' Retirement age defaults to 65 and is argument 7.
                    xOffset.Value = 65
                    xRetirementAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(7, 0)
                    xOffset.Value = "Growth (real) rate of worker salary"
                    xOffset = xOffset.Offset(0, 1)
                    ' The salary growth rate 0.03 is wrapped in sActuarialFlatRateVector to form
                    ' argument 8. The retired-pension rate below is wrapped the same way for
                    ' argument 9.
                    xOffset.Value = 0.03
                    xWorkerGrowthRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(8, 0)
                    xOffset.Value = "Growth (real) rate of retired pension"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xRetiredPensionRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(9, 0)
                    xOffset.Value = "Disability entrance table"
                    xOffset = xOffset.Offset(0, 1)
                    ' Stored in xLifeTable and combined with the limiting age at row offset 28
                    ' into argument 10. That is the last argument written before the placeholder.
                    xOffset.Value = 1
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(10, 0)
                    xOffset.Value = "Life table normal life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableNormalLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(11, 0)
                    xOffset.Value = "Life table disabled life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDisabledLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(12, 0)
                    xOffset.Value = "Current Social Security reference benefit (annual)"
                    xOffset = xOffset.Offset(0, 1)
                    ' Argument 13. It is the third of the arguments that Replace inserts.
                    xOffset.Value = 30000
                    xSocialSecurityReferenceBenefit = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(13, 0)
                    xOffset.Value = "Growth (real) rate of Social Security reference benefit"
                    xOffset = xOffset.Offset(0, 1)
                    ' Argument 14, wrapped in sActuarialFlatRateVector.
                    xOffset.Value = 0.01
                    xSocialSecurityGrowthRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(14, 0)
                    xOffset.Value = "Is normal"
                    xOffset = xOffset.Offset(0, 1)
                    ' Is normal is argument 15.
                    xOffset.Value = True
                    xIsNormal = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(15, 0)
                    xOffset.Value = "Forward (real) interest rate curve"
                    xOffset = xOffset.Offset(0, 1)
                    ' Argument 16, wrapped in sActuarialFlatRateVector like the growth rates.
                    xOffset.Value = 0.05
                    xForwardCurve = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(16, 0)
                    xOffset.Value = "Life table dependent"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDependent = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(17, 0)
                    xOffset.Value = "Expected inflation rate"
                    xOffset = xOffset.Offset(0, 1)
                    ' Inflation is argument 18.
                    xOffset.Value = 0.05
                    xInflationRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(18, 0)
                    xOffset.Value = "Life insurance benefit (% over salary) "
                    xOffset = xOffset.Offset(0, 1)
                    ' 0.08333333333333333 is 1/12 written out in full.
                    xOffset.Value = 0.08333333333333333
                    ' The 1/12 default goes in as argument 19.
                    xPercentageBenefit = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)
                    xOffset = xRng.Offset(19, 0)
                    xOffset.Value = "Age at wedding"
                    xOffset = xOffset.Offset(0, 1)
                    ' Age at wedding is argument 20. The partner and child ages that follow are
                    ' arguments 22 to 27.
                    xOffset.Value = 27
                    xAgeAtWedding = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(20, 0)
                    xOffset.Value = "Children maximum age to receive benefits"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 20
                    xAgeAtChildhood = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(21, 0)
                    xOffset.Value = "Partner age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 28
                    xPartnerAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(22, 0)
                    xOffset.Value = "First child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xFirstChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(23, 0)
                    xOffset.Value = "Second child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = -2
                    xSecondChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(24, 0)
                    xOffset.Value = "Third child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xThirdChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(25, 0)
                    xOffset.Value = "Fourth child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xFourthChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)
                    xOffset = xRng.Offset(26, 0)
                    xOffset.Value = "Fifth child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xFifthChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)
                    xOffset = xRng.Offset(27, 0)
                    xOffset.Value = "Extra worker contribution"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    ' The extra worker contribution defaults to 0 and is argument 28.
                    xExtraWorkerContribution = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(28, 0)
                    xOffset.Value = "Limiting age to become disabled"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 130
                    ' Limiting age is read only inside argument 10, so it comes out of row order
                    ' in the formula.
                    xLimitingAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(29, 0)
                    xOffset.Value = "Retirement salary conversion rate"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    ' Argument 29. The dependent conversion rate below is argument 30, the last.
                    xConversionFactorRetirement = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(30, 0)
                    xOffset.Value = "Dependent benefit conversion rate"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xConversionFactorDisabled = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    ' Row offset 31 stays empty and separates the inputs from the result table.
                    xOffset = xRng.Offset(32, 0)
                    ' (1) Projected age heads column 0. Its formula is the only table formula
                    ' outside the array block.
                    xOffset.Value = "(1) Projected age"
                    xOffset = xOffset.Offset(1, 0)
                    ' Same Select and cMultipleValuesFormula order as the other vector columns.
                    xOffset.Formula = "=sActuarialxForecastVector(" & xCurrentAge & ")"
                    ' The age column is selected and handled before the block is selected, so the
                    ' later selection of the block replaces this one.
                    xOffset.Select()
                    cMultipleValuesFormula()

                    ' Headers (2) to (14) fill columns 1 to 13 of row offset 32, the same columns
                    ' the array block covers.
                    xOffset = xRng.Offset(32, 1)
                    xOffset.Value = "(2) Total cash flows"
                    xOffset = xRng.Offset(32, 2)
                    xOffset.Value = "(3) Contributions cash flows"
                    xOffset = xRng.Offset(32, 3)
                    xOffset.Value = "(4) Benefits cash flows"
                    xOffset = xRng.Offset(32, 4)
                    xOffset.Value = "(5) Contributions cash flows (normal life)"
                    xOffset = xRng.Offset(32, 5)
                    xOffset.Value = "(6) Contributions cash flows (disabled life)"
                    xOffset = xRng.Offset(32, 6)
                    xOffset.Value = "(7) Contributions cash flows (dependents)"
                    xOffset = xRng.Offset(32, 7)
                    xOffset.Value = "(8) Benefits cash flows (normal life)"
                    xOffset = xRng.Offset(32, 8)
                    xOffset.Value = "(9) Benefits cash flows (disabled life)"
                    xOffset = xRng.Offset(32, 9)
                    xOffset.Value = "(10) Benefits cash flows (dependents)"
                    xOffset = xRng.Offset(32, 10)
                    xOffset.Value = "(11) Forward curve"
                    xOffset = xRng.Offset(32, 11)
                    xOffset.Value = "(12) Discount factors"

                    xOffset = xRng.Offset(32, 12)
                    xOffset.Value = "(13) Present value of cash flows (without life insurance)"
                    xOffset = xRng.Offset(32, 13)
                    xOffset.Value = "(14) Present value of cash flows (life insurance)"

                    ' Range.Replace works on the formula text as the user's Excel shows it, so the
                    ' arguments it inserts are joined with the local list separator. The text
                    ' given to FormulaArray and Formula always uses commas.
                    Separator = CStr(cExcelOptions_FormulaSeparator())
                    ' Example with the anchor at A1 and a semicolon separator: the text Replace
                    ' inserts begins $B$11;$B$12;$B$13;sActuarialFlatRateVector($B$14);. With a
                    ' comma separator the same text uses commas.
                    xOffset = xRng.Offset(33, 1)

                    ' Both are zero, so the Offset below leaves xOffset where it is, one row under
                    ' the headers and one column right of the projected-age column.
                    StartColumn = 0
                    StartRow = 0
                    ' EndRow and EndColumn are read only in the ExcelApp.Cells call below, as a
                    ' row number and a column number.
                    EndRow = 131
                    EndColumn = 13
                    ' EndRow and EndColumn alone set the size of the output block; changing them
                    ' changes how many rows and columns the array formula fills.
                    RangeStart = ExcelApp.Cells(EndRow, EndColumn)
                    ' With the anchor at A1, xOffset is B34 here, so the block built next spans
                    ' B34:N164.
                    xOffset = xOffset.Offset(StartRow, StartColumn)

                    ' StartRng is cell (1,1) and RangeStart is cell (131,13), so the array block
                    ' is 131 rows by 13 columns. That is one column for each header (2) to (14)
                    ' written above.
                    xOffset = xOffset.Range(StartRng, RangeStart)
                    ' The block is selected but, unlike the vector columns, not passed to
                    ' cMultipleValuesFormula, because its size is set explicitly. FormulaArray
                    ' then writes the first part with commas, and Replace swaps the placeholder
                    ' inside this same block, so both must act on xOffset exactly as it stands
                    ' now.
                    xOffset.Select()
                    ' The placeholder is a quoted string literal so the array formula parses when
                    ' entered. The Replace call below searches for exactly this text, quotes
                    ' included, so the two strings must stay identical and must not occur anywhere
                    ' else in the formula.
                    C = """formulapartII"""

                    ' Range.FormulaArray rejects formula text longer than 255 characters. So only
                    ' the first ten arguments go in here, plus the quoted literal in C as an
                    ' eleventh argument that keeps the formula valid until Replace swaps it for
                    ' the remaining twenty.
                    xOffset.FormulaArray = "=sActuarialRANDCashFlows(" & xRetiredContributionRate & "," & xWorkerContributionRateCapital & "," & xWorkerContributionRateIncome & "," & xAdministrativeCosts & "," &
                                        xGrossSalary & "," & xCurrentAge & "," & xRetirementAge & ",sActuarialFlatRateVector(" & xWorkerGrowthRate & "),sActuarialFlatRateVector(" & xRetiredPensionRate & "), " &
                                   "sMxElemMult(sActuarialqxVector(" & xLifeTable & "),sActuarialDummyVector(" & xLimitingAge & ",1))," & C & ")"

                    ' Must run after FormulaArray and on the whole block, because an array formula
                    ' can only be changed as one unit. The first part and this replacement
                    ' together give the same thirty arguments, in the same order, as the liability
                    ' formula below; keep both lists in step.
                    xOffset.Replace("""formulapartII""", xLifeTableNormalLife & Separator & xLifeTableDisabledLife & Separator & xSocialSecurityReferenceBenefit & Separator &
                                    "sActuarialFlatRateVector(" & xSocialSecurityGrowthRate & ")" & Separator & xIsNormal & Separator &
                                    "sActuarialFlatRateVector(" & xForwardCurve & ")" & Separator & xLifeTableDependent & Separator &
                                    xInflationRate & Separator &
                                    xPercentageBenefit & Separator &
                                    xAgeAtWedding & Separator &
                                    xAgeAtChildhood & Separator & xPartnerAge & Separator & xFirstChildAge & Separator &
                                    xSecondChildAge & Separator & xThirdChildAge & Separator & xFourthChildAge & Separator &
                                    xFifthChildAge & Separator & xExtraWorkerContribution & Separator &
                                    xConversionFactorRetirement & Separator &
                                    xConversionFactorDisabled, LookAt:=Excel.XlLookAt.xlPart, MatchCase:=False)
                ' Layout: the same thirty-one inputs as the cash-flow template at row offsets 0 to
                ' 30, then the label and a single-cell result at row 31. There is no table, so
                ' nothing is selected and cMultipleValuesFormula is not called.
                Case "Pension (liability)"

                    ' Set to the same cell as in the cash-flow template. Finally releases it.
                    RangeStart = ExcelApp.Cells(131, 13)

                    xOffset = xRng.Offset(0, 0)
                    xOffset.Value = "Retired contribution"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.05
                    xRetiredContributionRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(1, 0)
                    xOffset.Value = "Worker contribution rate over gross salary"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xWorkerContributionRateCapital = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(2, 0)
                    xOffset.Value = "Worker contribution rate over net salary (gross - social security)"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.1
                    xWorkerContributionRateIncome = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(3, 0)
                    xOffset.Value = "Administrative costs"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.1
                    xAdministrativeCosts = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(4, 0)
                    xOffset.Value = "Current gross salary (annual)"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 100000
                    xGrossSalary = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(5, 0)
                    xOffset.Value = "Current age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 30
                    ' Here Current age is only argument 6, since this template has no age column.
                    xCurrentAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(6, 0)
                    xOffset.Value = "Retirement age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 65
                    xRetirementAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(7, 0)
                    xOffset.Value = "Growth (real) rate of worker salary"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.03
                    xWorkerGrowthRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(8, 0)
                    xOffset.Value = "Growth (real) rate of retired pension"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xRetiredPensionRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(9, 0)
                    xOffset.Value = "Disability entrance table"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    ' Stored again in xLifeTable. Argument 10 combines it with the limiting age at
                    ' row offset 28, just as the cash-flow formula does.
                    xLifeTable = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(10, 0)
                    xOffset.Value = "Life table normal life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableNormalLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(11, 0)
                    xOffset.Value = "Life table disabled life"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDisabledLife = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(12, 0)
                    xOffset.Value = "Current Social Security reference benefit (annual)"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 30000
                    xSocialSecurityReferenceBenefit = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(13, 0)
                    xOffset.Value = "Growth (real) rate of Social Security reference benefit"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.01
                    xSocialSecurityGrowthRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(14, 0)
                    xOffset.Value = "Is normal"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = True
                    xIsNormal = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(15, 0)
                    xOffset.Value = "Forward (real) interest rate curve"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.05
                    xForwardCurve = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(16, 0)
                    xOffset.Value = "Life table dependent"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xLifeTableDependent = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(17, 0)
                    xOffset.Value = "Expected inflation rate"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.05
                    xInflationRate = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(18, 0)
                    xOffset.Value = "Life insurance benefit (% over salary) "
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0.08333333333333333
                    xPercentageBenefit = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(19, 0)
                    xOffset.Value = "Age at wedding"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 27
                    xAgeAtWedding = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(20, 0)
                    xOffset.Value = "Children maximum age to receive benefits"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 20
                    xAgeAtChildhood = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(21, 0)
                    xOffset.Value = "Partner age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 28
                    xPartnerAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(22, 0)
                    xOffset.Value = "First child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xFirstChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(23, 0)
                    xOffset.Value = "Second child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = -2
                    xSecondChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(24, 0)
                    xOffset.Value = "Third child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xThirdChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(25, 0)
                    xOffset.Value = "Fourth child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xFourthChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    xOffset = xRng.Offset(26, 0)
                    xOffset.Value = "Fifth child age"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 131
                    xFifthChildAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(27, 0)
                    xOffset.Value = "Extra worker contribution"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 0
                    xExtraWorkerContribution = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(28, 0)
                    xOffset.Value = "Limiting age to become disabled"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 130
                    xLimitingAge = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(29, 0)
                    xOffset.Value = "Retirement salary conversion rate"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xConversionFactorRetirement = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)

                    xOffset = xRng.Offset(30, 0)
                    xOffset.Value = "Dependent benefit conversion rate"
                    xOffset = xOffset.Offset(0, 1)
                    xOffset.Value = 1
                    xConversionFactorDisabled = xOffset.Address(, , Excel.XlReferenceStyle.xlA1)


                    ' In this template row offset 31 holds the result, where the cash-flow
                    ' template leaves it blank.
                    xOffset = xRng.Offset(31, 0)
                    ' The label and value sit directly under Dependent benefit conversion rate.
                    xOffset.Value = "Actuarial liability"
                    ' With the anchor at A1 the result goes in B32, and its formula starts
                    ' =sActuarialRANDBenefitsLiability($B$1,$B$2,$B$3,$B$4,$B$5,$B$6,$B$7,sActuarialFlatRateVector($B$8),...
                    xOffset = xRng.Offset(31, 1)
                    ' A single cell written with Formula, so commas are always the separator here.
                    ' It takes the same thirty arguments in the same order as the cash-flow array
                    ' formula.
                    xOffset.Formula = "=sActuarialRANDBenefitsLiability(" & xRetiredContributionRate & "," & xWorkerContributionRateCapital & "," & xWorkerContributionRateIncome & "," & xAdministrativeCosts & "," &
                                        xGrossSalary & "," & xCurrentAge & "," & xRetirementAge & ",sActuarialFlatRateVector(" & xWorkerGrowthRate & "),sActuarialFlatRateVector(" & xRetiredPensionRate & ")," &
                                        "sMxElemMult(sActuarialqxVector(" & xLifeTable & "),sActuarialDummyVector(" & xLimitingAge & ",1))," &
                                        xLifeTableNormalLife & "," & xLifeTableDisabledLife & "," & xSocialSecurityReferenceBenefit & ",sActuarialFlatRateVector(" & xSocialSecurityGrowthRate & ")," & xIsNormal & ",sActuarialFlatRateVector(" & xForwardCurve & ")," &
                                        xLifeTableDependent & "," & xInflationRate & "," & xPercentageBenefit & "," & xAgeAtWedding & "," &
                                        xAgeAtChildhood & "," & xPartnerAge & "," & xFirstChildAge & "," & xSecondChildAge & "," & xThirdChildAge & "," &
                                        xFourthChildAge & "," & xFifthChildAge & "," & xExtraWorkerContribution & "," &
                                        xConversionFactorRetirement & "," & xConversionFactorDisabled & ")"


            End Select

        Catch
            ' A bare Throw rethrows the caught exception unchanged, keeping its original stack
            ' trace. Finally still runs afterwards.
            Throw
        Finally
            ' Releases the COM wrappers still held in these variables, so Excel objects are not
            ' kept alive until garbage collection.
            If Not IsNothing(xOffset) Then
                ' ReleaseComObject decrements the reference count of the runtime callable wrapper,
                ' so the variable must not be used after this point.
                Marshal.ReleaseComObject(xOffset)
            End If
            ' xRng is Nothing here only if one of the two calls at the top of Try failed or
            ' returned Nothing.
            If Not IsNothing(xRng) Then
                Marshal.ReleaseComObject(xRng)
            End If
            ' StartRng is set before Select Case, so it is released whichever template ran.
            If Not IsNothing(StartRng) Then
                Marshal.ReleaseComObject(StartRng)
            End If
            ' RangeStart is set only in the two pension templates. For every other template this
            ' check skips it.
            If Not IsNothing(RangeStart) Then
                Marshal.ReleaseComObject(RangeStart)
            End If
        End Try
    End Sub


End Class
