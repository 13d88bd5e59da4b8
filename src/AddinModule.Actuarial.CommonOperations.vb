' Builds worked examples of the actuarial worksheet functions on a worksheet. Given a menu item
' and a destination, it writes labelled input cells, then formulas that point at those cells, so
' editing an input recalculates the example. cActuarialCommonOperations resolves the destination
' to one anchor cell, and a single Select Case branch lays out its block relative to that anchor.
' Positions are always Offset calls from the anchor, never fixed addresses. Scalar examples put
' one formula under their inputs, while vector examples fill 131-row array formulas under a header
' row, and the Excel references still held at the end are released in the Finally block whether or
' not a write failed.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Timers
Imports System.Math
Imports System.Text.RegularExpressions


Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' Lays out one example, chosen by SelectedItem, at OutputRangeAddress. Inputs are written as
    ''' plain values, and formulas reference them through Range.Address. Excel returns that address
    ''' in absolute form, such as $C$2, so each formula keeps reading the same input cell and
    ''' recalculates when it is edited. An item that matches no Case writes nothing; only the anchor
    ''' is selected.
    ''' </summary>
    Public Sub cActuarialCommonOperations(ByVal SelectedItem As String, ByVal OutputRangeAddress As String)


        ' Every Case label below is lower case, so lowering the item makes the match ignore the
        ' caller's capitalisation. Any other spelling falls through the Select Case without
        ' writing anything.
        SelectedItem = LCase(SelectedItem)
        Dim TopLeftCell As Excel.Range = Nothing
        Dim TmpCell As Excel.Range = Nothing
        Dim TopLeftCellFinal As Excel.Range = Nothing

        Dim LastCell As Excel.Range = Nothing
        Dim TopLeftCell2 As Excel.Range = Nothing
        ' RowOffset and ColumnOffset place an array block's top-left corner relative to a cell.
        ' OffsetRowCount and OffsetColumnCount are the block's height and width, not offsets.
        Dim ColumnOffset As Integer
        Dim RowOffset As Integer
        Dim OffsetRowCount As Integer
        Dim OffsetColumnCount As Integer

        ' These hold the Address strings of input cells so the formulas can name them. In the
        ' disability cases, Age1Address and Age2Address hold table-number cells rather than ages.
        Dim Age1Address As String
        Dim Age2Address As String
        Dim Age3Address As String
        Dim Age4Address As String
        Dim Age5Address As String
        Dim Age6Address As String
        Dim Age7Address As String
        Dim Age8Address As String

        ' Address of the table-number cell, which each branch feeds into its formulas, either
        ' directly or inside a nested call.
        Dim TableNumberAddress As String

        Dim cFormula As String

        ' Any error ends the example part-way, and the catch block shows the error message unless
        ' no destination was given. Cells written before the error stay on the sheet.
        Try

            '--------------- Reset ---------------



            TopLeftCellFinal = cGetRangeFullAddress(OutputRangeAddress)
            ' cGetArrayTopLeftCell turns the resolved destination into the anchor cell. Every
            ' layout position below is an Offset from this cell.
            TopLeftCellFinal = cGetArrayTopLeftCell(TopLeftCellFinal)

            ' Range.Select fails when the destination's sheet is not the active one. That sends
            ' control to the Catch before any cell is written.
            TopLeftCellFinal.Select()

            ' Cells(1, 1) is used only as a relative corner. When it is passed to Range called on
            ' another range, it means that range's own first cell, so nothing is written to A1.
            TopLeftCell = ExcelApp.Cells(1, 1)

            ' TmpCell is the moving write cursor. Each step reassigns it with Offset, so
            ' TopLeftCellFinal stays on the anchor throughout.
            TmpCell = TopLeftCellFinal

            Select Case SelectedItem

                ' Scalar layout: row 0 holds the label, the table number and its name formula; row
                ' 2 holds the age input; row 3 holds the result; row 1 stays blank. With the
                ' anchor at B2, the result formula lands in C5 as =sActuarialpxValue($C$2,$C$4).
                Case "px (value)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    ' The table is whatever globalActuarialSelectedTableNumber holds at build
                    ' time. A value, not a formula, is written, so later changes to the global do
                    ' not reach the sheet.
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    ' Puts the table's name beside its number. Because it references the number
                    ' cell, it follows any edit to that cell.
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(2, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(3, 0)
                    TmpCell.Value = "Survivorship probability"
                    TmpCell = TmpCell.Offset(0, 1)

                    TmpCell.Formula = "=sActuarialpxValue(" & TableNumberAddress & "," & Age1Address & ")"

                ' Same cells as the px case; only the result label and the function called differ.
                Case "qx (value)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(2, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(3, 0)
                    TmpCell.Value = "Death probability"
                    TmpCell = TmpCell.Offset(0, 1)

                    TmpCell.Formula = "=sActuarialqxValue(" & TableNumberAddress & "," & Age1Address & ")"

                ' Same cells as the px case, with the expected-years label and function.
                Case "ex (value)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(2, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(3, 0)
                    TmpCell.Value = "Expected years of life"
                    TmpCell = TmpCell.Offset(0, 1)

                    TmpCell.Formula = "=sActuarialexValue(" & TableNumberAddress & "," & Age1Address & ")"


                ' Adds a Period input on row 3 and pushes the result down to row 4. This function
                ' takes the period first, then the table, then the age.
                Case "npx (value)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(2, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(3, 0)
                    TmpCell.Value = "Period"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 3
                    Age2Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(4, 0)
                    TmpCell.Value = "Survivorship probability"
                    TmpCell = TmpCell.Offset(0, 1)

                    ' With the anchor at A1, the inputs sit in B1, B3 and B4, and this writes
                    ' =sActuarialnpxValue($B$4,$B$1,$B$3) into B5.
                    TmpCell.Formula = "=sActuarialnpxValue(" & Age2Address & "," & TableNumberAddress & "," & Age1Address & ")"

                ' Vector layout: the age input moves up to row 1, the headers sit on row 3, and
                ' two 131-row array formulas start on row 4, one under each header.
                Case "npx (vector)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(1, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(3, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Survivorship probability"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    ' With the anchor at B2, this lands on B6. Range(A1, A131), taken relative to
                    ' B6, then gives B6:B136, a block of 131 rows by 1 column.
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    ' Selecting only leaves the block highlighted for the user. The FormulaArray
                    ' write targets TmpCell itself.
                    TmpCell.Select()
                    ' FormulaArray enters one array formula over the whole block, so its cells
                    ' cannot be edited one at a time. Any cells beyond the length of the returned
                    ' array show #N/A.
                    TmpCell.FormulaArray = "=sActuarialx()"

                    ' Rebuilds the second block from the anchor rather than from the first block,
                    ' one column to the right: C6:C136 in the B2 example.
                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 1
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    ' Both arguments are cell addresses, so editing the table number or the age
                    ' reruns the whole column.
                    TmpCell.FormulaArray = "=sActuarialnpxVector(" & TableNumberAddress & "," & Age1Address & ")"

                ' Same cells as npx (vector), except that the age column comes from
                ' sActuarialxForecastVector of the age input. Both columns therefore depend on
                ' that one cell.
                Case "npx (projected)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(1, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(3, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Survivorship probability"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()
                    ' Unlike sActuarialx() in the vector case, this takes the age cell. The first
                    ' column is recalculated when the age is edited.
                    TmpCell.FormulaArray = "=sActuarialxForecastVector(" & Age1Address & ")"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 1
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    TmpCell.FormulaArray = "=sActuarialnpxForecastVector(" & TableNumberAddress & "," & Age1Address & ")"

                ' Inputs fill rows 0 to 8 in the second column, the header is on row 10, and the
                ' arrays start on row 11. The table number starts at 1 rather than at the globally
                ' selected table. The child ages 1, -2 and 131 are written as given and passed
                ' unchanged to the function.
                Case "npx dependent (projected)"

                    TmpCell = TopLeftCellFinal.Offset(0, 0)
                    TmpCell.Value = "Life table dependent"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(1, 0)
                    TmpCell.Value = "Age at wedding"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 27
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(2, 0)
                    TmpCell.Value = "Children maximum age to receive benefits"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 20
                    Age2Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(3, 0)
                    TmpCell.Value = "Partner age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 28
                    Age3Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(4, 0)
                    TmpCell.Value = "First child age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    Age4Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(5, 0)
                    TmpCell.Value = "Second child age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = -2
                    Age5Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(6, 0)
                    TmpCell.Value = "Third child age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 131
                    Age6Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(7, 0)
                    TmpCell.Value = "Fourth child age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 131
                    Age7Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(8, 0)
                    TmpCell.Value = "Fifth child age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 131
                    Age8Address = TmpCell.Address

                    ' TmpCell ends this step on the second header cell, at anchor offset (10, 1),
                    ' which the next Offset depends on.
                    TmpCell = TopLeftCellFinal.Offset(10, 0)
                    TmpCell.Value = "Partner age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Group survivorship probability"

                    RowOffset = 1
                    ColumnOffset = -1
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    ' From the second header cell, Offset(1, -1) lands on anchor offset (11, 0),
                    ' the first column under the headers. With the anchor at B2, the age block is
                    ' B13:B143.
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()
                    ' The age column is driven by the partner age cell, matching the Partner age
                    ' header above it.
                    TmpCell.FormulaArray = "=sActuarialxForecastVector(" & Age3Address & ")"


                    RowOffset = 0
                    ColumnOffset = 1
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    ' Offset on the 131-row block shifts the whole block one column right. Range
                    ' relative to it again takes 131 rows by 1 column, here C13:C143. This branch
                    ' chains from the previous block instead of restarting at the anchor.
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    ' Arguments follow the input rows from top to bottom: table, wedding age,
                    ' child benefit age limit, partner age, then the five child ages.
                    TmpCell.FormulaArray = "=sActuarialnpxDependentForecastVector(" & TableNumberAddress & "," & Age1Address & "," & Age2Address & "," & _
                    Age3Address & "," & Age4Address & "," & Age5Address & "," & Age6Address & "," & Age7Address & "," & Age8Address & ")"

                ' Same cells and block positions as npx (vector); only the second header and the
                ' function differ.
                Case "qxnpx (vector)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(1, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(3, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Probability of dying on the exact age"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()
                    TmpCell.FormulaArray = "=sActuarialx()"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 1
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    TmpCell.FormulaArray = "=sActuarialqxnpxVector(" & TableNumberAddress & "," & Age1Address & ")"

                ' Same cells and block positions as npx (projected); the age column follows the
                ' age input and the second column uses the qxnpx forecast function.
                Case "qxnpx (projected)"

                    TmpCell.Value = "Actuarial table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(1, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age1Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal.Offset(3, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Probability of dying on the exact age"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()
                    TmpCell.FormulaArray = "=sActuarialxForecastVector(" & Age1Address & ")"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 4
                    ColumnOffset = 1
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    TmpCell.FormulaArray = "=sActuarialqxnpxForecastVector(" & TableNumberAddress & "," & Age1Address & ")"

                ' Rows 0 to 2 hold three table numbers, each with its name in the third column.
                ' Rows 3 to 5 hold the age, the limiting age and the normal flag. Headers are on
                ' row 7 and the arrays start on row 8. The entrance and disabled tables start at
                ' 1; the normal table starts at the global selection.
                Case "npxnpix (vector)"

                    TmpCell.Value = "Disability entrance table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(1, 0)
                    TmpCell.Value = "Normal life table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    ' Here Age1Address holds the normal life table number, not an age. Age2Address
                    ' below likewise holds the disabled table number.
                    Age1Address = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & Age1Address & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(2, 0)
                    TmpCell.Value = "Disabled life table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    Age2Address = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & Age2Address & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(3, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age3Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(4, 0)
                    TmpCell.Value = "Limiting age to become disabled"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 130
                    Age4Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(5, 0)
                    TmpCell.Value = "Is person normal?"
                    TmpCell = TmpCell.Offset(0, 1)
                    ' The flag is written as 1 and passed as is to the function.
                    TmpCell.Value = 1
                    Age5Address = TmpCell.Address


                    TmpCell = TopLeftCellFinal.Offset(7, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Probability of being alive and normal"
                    TmpCell = TmpCell.Offset(0, 1)
                    ' Three headers sit in a row, so the second array block must be two columns
                    ' wide to fill the two probability headers.
                    TmpCell.Value = "Probability of being alive and disabled"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 8
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()
                    ' The age column, B10:B140 with the anchor at B2.
                    TmpCell.FormulaArray = "=sActuarialx()"

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(8, 1)
                    RowOffset = 0
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 2
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    ' The block starts one column right of the age column and is 131 rows by 2
                    ' columns, giving C10:D140 with the anchor at B2. Each column sits under one
                    ' of the two probability headers.
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    ' The first argument is itself built inside the cell. The entrance table's
                    ' sActuarialqxVector and sActuarialDummyVector of the limiting age are passed
                    ' through sMxElemMult, so editing either of those cells recalculates the
                    ' result. The limiting age is used only inside that nested call. The remaining
                    ' arguments are the normal table, the disabled table, the age and the flag.
                    TmpCell.FormulaArray = "=sActuarialnpxnpixVector(sMxElemMult(sActuarialqxVector(" & TableNumberAddress & "),sActuarialDummyVector(" & Age4Address & ",1))," & _
                        Age1Address & "," & Age2Address & "," & Age3Address & "," & Age5Address & ")"

                ' Same inputs and headers as npxnpix (vector). The age column comes from
                ' sActuarialxForecastVector of the age input, and the probabilities come from the
                ' forecast variant.
                Case "npxnpix (projected)"

                    TmpCell.Value = "Disability entrance table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    TableNumberAddress = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & TableNumberAddress & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(1, 0)
                    TmpCell.Value = "Normal life table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = globalActuarialSelectedTableNumber
                    Age1Address = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & Age1Address & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(2, 0)
                    TmpCell.Value = "Disabled life table"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    Age2Address = TmpCell.Address

                    TmpCell = TmpCell.Offset(0, 1)
                    cFormula = "=sActuarialTableName(" & Age2Address & ")"
                    TmpCell.Formula = cFormula

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(3, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 30
                    Age3Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(4, 0)
                    TmpCell.Value = "Limiting age to become disabled"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 130
                    Age4Address = TmpCell.Address

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(5, 0)
                    TmpCell.Value = "Is person normal?"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = 1
                    Age5Address = TmpCell.Address


                    TmpCell = TopLeftCellFinal.Offset(7, 0)
                    TmpCell.Value = "Age"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Probability of being alive and normal"
                    TmpCell = TmpCell.Offset(0, 1)
                    TmpCell.Value = "Probability of being alive and disabled"

                    TmpCell = TopLeftCellFinal
                    RowOffset = 8
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 1
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()
                    ' Driven by the age input, so both blocks recalculate when the age is edited.
                    TmpCell.FormulaArray = "=sActuarialxForecastVector(" & Age3Address & ")"

                    TmpCell = TopLeftCellFinal
                    TmpCell = TmpCell.Offset(8, 1)
                    RowOffset = 0
                    ColumnOffset = 0
                    OffsetRowCount = 131
                    OffsetColumnCount = 2
                    TmpCell = TmpCell.Offset(RowOffset, ColumnOffset)
                    LastCell = ExcelApp.Cells(OffsetRowCount, OffsetColumnCount)
                    TmpCell = TmpCell.Range(TopLeftCell, LastCell)
                    TmpCell.Select()

                    ' Same nested first argument and argument order as the vector case, sent to
                    ' the forecast function.
                    TmpCell.FormulaArray = "=sActuarialnpxnpixForecastVector(sMxElemMult(sActuarialqxVector(" & TableNumberAddress & "),sActuarialDummyVector(" & Age4Address & ",1))," & _
                        Age1Address & "," & Age2Address & "," & Age3Address & "," & Age5Address & ")"

            End Select

        Catch ex As Exception

            ' MsgBox waits until the user closes it, so the Finally releases run only afterwards.
            If OutputRangeAddress <> "" Then MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        Finally

            ' ReleaseComObject drops this .NET reference's hold on the Excel object so Excel is
            ' not kept alive by it. The variable must not be used after this point.
            If Not IsNothing(TmpCell) Then

                Marshal.ReleaseComObject(TmpCell)

            End If

            If Not IsNothing(TopLeftCell2) Then

                Marshal.ReleaseComObject(TopLeftCell2)

            End If

            ' Only the reference is dropped; the anchor cell and what was written to it stay on
            ' the sheet.
            If Not IsNothing(TopLeftCellFinal) Then

                Marshal.ReleaseComObject(TopLeftCellFinal)

            End If

            ' TopLeftCell is released even though it served only as a relative corner, because
            ' getting it from Cells created a COM reference.
            If Not IsNothing(TopLeftCell) Then

                Marshal.ReleaseComObject(TopLeftCell)

            End If

            ' LastCell is set only in the vector branches. The IsNothing check skips it for the
            ' scalar examples and for unknown items.
            If Not IsNothing(LastCell) Then

                Marshal.ReleaseComObject(LastCell)

            End If

        End Try

    End Sub

End Class
