' Lays out a chosen actuarial table on the worksheet, starting at a cell the caller names: a block
' of labelled input cells, a header row, and worksheet array formulas that compute the table from
' those inputs. The selected kind of table picks a fixed layout. Each layout writes the inputs
' first and keeps their A1 addresses, then builds formulas that refer to those cells, so editing
' an input later recalculates the table. Every table block is found by offsetting from one anchor
' cell, and the Excel COM range objects held along the way are released in the Finally block.
Imports System.Math
Imports AddinExpress.MSO
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports SAFE.SAFEGeneral
Imports SAFE.SAFEPrintLock
Imports SAFE.SAFERangeFormat
Imports SAFE.SAFEErrorHandling
Imports SAFE.SAFEArrayRoutines
Imports System.Windows.Forms.DataVisualization.Charting
Imports SAFE.SAFEChartStyles
Imports SAFE.SAFEActuarialGlobals
Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    'cActuarialTable
    'This code places the selected actuarial table in cells.
    Public Sub cActuarialTable(ByVal SelectedItem As String, _
                               ByVal OutputRangeAddress As String)

        ' The Case constants below are all lower case, so lowering the caller's text makes the
        ' match case-insensitive; text that matches no constant runs no branch and writes nothing
        ' past the initial selection.
        SelectedItem = LCase(SelectedItem)

        ' COM range references used to build the layout; those still held at the end are released
        ' in the Finally block.
        Dim FirstRange As Excel.Range = Nothing
        Dim CellTableUR As Excel.Range = Nothing
        Dim TopLeftRange As Excel.Range = Nothing
        Dim OutputRange As Excel.Range = Nothing
        Dim TableRange As Excel.Range = Nothing
        ' Row and column offsets from the current OutputRange to the first data cell, and the
        ' height and width of the data block to fill.
        Dim OutputRangeRowOffset As Integer
        Dim OutputRangeColumnOffset As Integer
        Dim NumberOfRows As Integer
        Dim NumberOfColumns As Integer
        ' Absolute A1 addresses of the input cells, spliced into the worksheet formulas; their
        ' meaning changes with the branch (table numbers, years, age, limiting age).
        Dim Table1Address As String
        Dim Table2Address As String
        Dim Table3Address As String
        Dim Table4Address As String
        Dim Table5Address As String

        ' The selection text must equal one of these strings after lowering, including spaces and
        ' parentheses, for a layout to be produced.
        Const FULLSTANDARDTABLE As String = "full standard table"
        Const STANDARDTABLEQXVECTOR As String = "standard table (qx vector)"
        Const FULLGENERATIONAL1DTABLE As String = "full generational-1d table"
        Const GENERATIONAL1DQXVECTOR As String = "generational-1d (qx vector)"
        Const GENERATIONAL2DQXVECTOR As String = "generational-2d (qx vector)"
        Const FULLMULTIPLEDECREMENTTABLE As String = "full multiple decreases table"

        ' Any failure (a bad address, a sheet that cannot be selected, a rejected formula) jumps
        ' to the Catch with whatever cells were already written left in place.
        Try

            ' The caller's address text is resolved to a range, then passed through
            ' cGetArrayTopLeftCell; every later position is an offset from the resulting cell.
            TopLeftRange = cGetRangeFullAddress(OutputRangeAddress)
            TopLeftRange = cGetArrayTopLeftCell(TopLeftRange)
            TopLeftRange.Select()

            ' Cell A1 of the active sheet. It only serves as the relative top-left corner in the
            ' Range(FirstRange, CellTableUR) calls below, so no data is written to A1.
            FirstRange = ExcelApp.Cells(1, 1)

            ' OutputRange is a moving cursor: each branch steps it cell by cell with Offset and
            ' resets it to TopLeftRange to start a new row.
            OutputRange = TopLeftRange


            ' Each branch writes its input rows first, then a header row, then fills the data
            ' block with an array formula that reads the inputs by address.
            Select Case SelectedItem

                ' Layout: row 0 holds the table number and its name, row 2 the six column
                ' headings, and rows 3 to 133 the 131 by 6 result block.
                Case FULLSTANDARDTABLE
                    OutputRange.Value = "Actuarial table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = globalActuarialSelectedTableNumber
                    ' Address with default arguments gives an absolute reference without a sheet
                    ' name, such as $B$1 for a top-left at A1, so the formula stays tied to this
                    ' cell on the same sheet.
                    Table1Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    ' The cell right of the number shows the table's name through a worksheet
                    ' function fed by the number cell, so it updates when the number is edited.
                    OutputRange.Formula = "=sActuarialTableName(" & Table1Address & ")"

                    OutputRange = TopLeftRange.Offset(2, 0)
                    OutputRange.Value = "Age (x)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "People alive (lx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Deaths (dx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of death (qx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of survival (px)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Expectation of life (ex)"
                    ' Back to the anchor, so the data block position is measured from the top-left
                    ' rather than from the last heading cell.
                    OutputRange = TopLeftRange
                    OutputRangeRowOffset = 3
                    OutputRangeColumnOffset = 0
                    NumberOfRows = 131
                    NumberOfColumns = 6
                    ' This cell is used only for its position: as the far corner of a relative
                    ' range it fixes the block size at NumberOfRows by NumberOfColumns.
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    ' When Range is called on a range object the corners are relative to that
                    ' object, so A1 to (131, 6) becomes a 131 by 6 block whose top-left is
                    ' OutputRange; with the anchor at B2, the block is B5:G135.
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' FormulaArray enters one array formula across the whole block, so the cells
                    ' are filled together from the function's result and cannot be edited one at a
                    ' time.
                    OutputRange.FormulaArray = "=sActuarialTable(" & Table1Address & ")"

                ' Same input row as the full table, but only two columns are produced: ages in
                ' column 0 and the qx vector in column 1, each as a separate 131-row array.
                Case STANDARDTABLEQXVECTOR
                    OutputRange.Value = "Actuarial table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = globalActuarialSelectedTableNumber
                    Table1Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table1Address & ")"

                    OutputRange = TopLeftRange.Offset(2, 0)
                    OutputRange.Value = "Age (x)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of death (qx)"
                    OutputRange = TopLeftRange
                    ' The age block starts three rows below the anchor in column 0, directly under
                    ' the "Age (x)" heading.
                    OutputRangeRowOffset = 3
                    OutputRangeColumnOffset = 0
                    NumberOfRows = 131
                    NumberOfColumns = 1
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' The age column comes from a function with no arguments, so it does not
                    ' depend on the selected table.
                    OutputRange.FormulaArray = "=sActuarialx()"
                    ' The cursor is reset to the anchor so the qx block can be placed by its own
                    ' offsets, one column to the right of the ages.
                    OutputRange = TopLeftRange
                    OutputRangeRowOffset = 3
                    OutputRangeColumnOffset = 1
                    NumberOfRows = 131
                    NumberOfColumns = 1
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' The qx column depends only on the table-number cell, so changing that cell
                    ' recalculates this block.
                    OutputRange.FormulaArray = "=sActuarialqxVector(" & Table1Address & ")"

                ' Adds three input rows (scale table, years from table, age) under the table
                ' number, puts the headings on row 5 and a 131 by 6 block from row 6, built from
                ' the generational qx vector.
                Case FULLGENERATIONAL1DTABLE
                    OutputRange.Value = "Actuarial table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = globalActuarialSelectedTableNumber
                    Table1Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table1Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(1, 0)
                    ' The scale table number gets the same name-lookup cell as the main table, fed
                    ' by the address kept in Table2Address.
                    OutputRange.Value = "Scale table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 13
                    Table2Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table2Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(2, 0)
                    OutputRange.Value = "Years from table"
                    OutputRange = OutputRange.Offset(0, 1)
                    ' The years and age cells are written as defaults; the formula reads them by
                    ' address, so the user can change them afterwards without rebuilding the
                    ' layout.
                    OutputRange.Value = 0
                    Table3Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(3, 0)
                    OutputRange.Value = "Age"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 30
                    Table4Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    ' Headings go on row 5 of the layout, one row below the last input row, so row
                    ' 4 is left empty.
                    OutputRange = TopLeftRange.Offset(5, 0)
                    OutputRange.Value = "Age (x)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "People alive (lx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Deaths (dx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of death (qx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of survival (px)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Expectation of life (ex)"
                    OutputRange = TopLeftRange
                    ' Data starts on row 6, directly under the headings.
                    OutputRangeRowOffset = 6
                    OutputRangeColumnOffset = 0
                    NumberOfRows = 131
                    NumberOfColumns = 6
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' The generational qx vector is computed from the four input cells and passed
                    ' as the argument of sActuarialTable, so the full table is derived from it and
                    ' not from the table number alone.
                    OutputRange.FormulaArray = "=sActuarialTable(sActuarialGenerationalTableqxVector(" & Table1Address & "," & _
                        Table2Address & "," & Table3Address & "," & Table4Address & "))"

                ' Same inputs as the full generational table, but only the age and qx columns are
                ' produced, and their positions are found relative to the cursor instead of being
                ' reset to the anchor.
                Case GENERATIONAL1DQXVECTOR
                    OutputRange.Value = "Actuarial table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = globalActuarialSelectedTableNumber
                    Table1Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table1Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(1, 0)
                    OutputRange.Value = "Scale table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 13
                    Table2Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table2Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(2, 0)
                    OutputRange.Value = "Years from table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 0
                    Table3Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(3, 0)
                    OutputRange.Value = "Age"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 30
                    Table4Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    OutputRange = TopLeftRange.Offset(5, 0)
                    OutputRange.Value = "Age (x)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of death (qx)"
                    ' The cursor is on the qx heading at (5, 1) from the anchor; one row down and
                    ' one column left puts it at (6, 0), the first age cell.
                    OutputRangeRowOffset = 1
                    OutputRangeColumnOffset = -1
                    NumberOfRows = 131
                    NumberOfColumns = 1
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    ' The cursor becomes the 131-row age block itself, which the next step moves
                    ' as a whole.
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    OutputRange.FormulaArray = "=sActuarialx()"
                    ' Offset on a multi-cell range shifts the whole block, so (0, 1) moves the age
                    ' block one column right; the relative Range call then trims it back to 131 by
                    ' 1 from its top-left, here at (6, 1) from the anchor.
                    OutputRangeRowOffset = 0
                    OutputRangeColumnOffset = 1
                    NumberOfRows = 131
                    NumberOfColumns = 1
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' The qx column takes all four input addresses in order: table number, scale
                    ' table, years, age.
                    OutputRange.FormulaArray = "=sActuarialGenerationalTableqxVector(" & Table1Address & "," & _
                        Table2Address & "," & Table3Address & "," & Table4Address & ")"

                ' Two-dimensional variant: a first and a last scale table number replace the
                ' single scale table, so every row moves one down; the inputs fill rows 0 to 4,
                ' the headings go on row 6 and the data on row 7.
                Case GENERATIONAL2DQXVECTOR


                    OutputRange.Value = "Actuarial table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = globalActuarialSelectedTableNumber
                    Table1Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table1Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(1, 0)
                    ' The first and last scale table numbers both get a name-lookup cell next to
                    ' them.
                    OutputRange.Value = "First scale table number"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 48
                    Table2Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table2Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(2, 0)
                    OutputRange.Value = "Last scale table number"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 63
                    Table3Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table3Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(3, 0)
                    OutputRange.Value = "Years from table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 0
                    Table4Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(4, 0)
                    OutputRange.Value = "Age"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 30
                    Table5Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    ' Headings on row 6; the data block placement below reuses the cursor
                    ' arithmetic of the one-dimensional qx branch.
                    OutputRange = TopLeftRange.Offset(6, 0)
                    OutputRange.Value = "Age (x)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "Probability of death (qx)"
                    ' From the qx heading at (6, 1), moving one row down and one column left lands
                    ' on (7, 0), the first age cell.
                    OutputRangeRowOffset = 1
                    OutputRangeColumnOffset = -1
                    NumberOfRows = 131
                    NumberOfColumns = 1
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    OutputRange.FormulaArray = "=sActuarialx()"
                    OutputRangeRowOffset = 0
                    OutputRangeColumnOffset = 1
                    NumberOfRows = 131
                    NumberOfColumns = 1
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' Five inputs are passed in order: table number, first scale table, last scale
                    ' table, years, age.
                    OutputRange.FormulaArray = "=sActuarialGenerational2dTableqxVector(" & Table1Address & "," & _
                        Table2Address & "," & Table3Address & "," & Table4Address & "," & Table5Address & ")"



                ' Three tables are combined: a disability entrance table, the selected normal life
                ' table and a disabled life table, plus an age and a limiting age; the inputs fill
                ' rows 0 to 4, and a 16-column block starts on row 7.
                Case FULLMULTIPLEDECREMENTTABLE

                    'Get the disability entrance table and the normal and disabled life tables.
                    OutputRange.Value = "Disability entrance table"
                    ' Unlike the other branches, the first input here is the disability entrance
                    ' table; the selected table number goes in the second row as the normal life
                    ' table.
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 1
                    Table1Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table1Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(1, 0)
                    OutputRange.Value = "Normal life table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = globalActuarialSelectedTableNumber
                    Table2Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table2Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(2, 0)
                    OutputRange.Value = "Disabled life table"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 1
                    Table3Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Formula = "=sActuarialTableName(" & Table3Address & ")"

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(3, 0)
                    OutputRange.Value = "Age"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = 30
                    Table4Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

                    OutputRange = TopLeftRange
                    OutputRange = OutputRange.Offset(4, 0)
                    OutputRange.Value = "Limiting age to become disabled"
                    OutputRange = OutputRange.Offset(0, 1)
                    ' The limiting age is written as a default; it only reaches the formula
                    ' through sActuarialDummyVector, which takes it as its first argument.
                    OutputRange.Value = 130
                    Table5Address = OutputRange.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)


                    'Place the data in the Excel sheet.
                    OutputRange = TopLeftRange.Offset(6, 0)
                    ' The sixteen headings are numbered so that each one matches a column of the
                    ' array returned by sActuarialTableMultipleDecrement.
                    OutputRange.Value = "(1) Age"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(2) Population after decrease"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(3) Normal population"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(4) Disabled population"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(5) Disability entrance"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(6) Deaths due to normal life force"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(7) Deaths due to disabled life force"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(8) Deaths normal and disabled lives (intersect 5 and 6)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(9) Independent chance of normal death"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(10) Chance of becoming disabled"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(11) Independent chance of disabled death"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(12) Accumulated probability of being alive and normal (npx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(13) Accumulated probability of being alive and disabled (npix)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(14) Dependent chance of normal death (qx)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(15) Dependent chance of disabled death (qix)"
                    OutputRange = OutputRange.Offset(0, 1)
                    OutputRange.Value = "(16) Chance of 'joint death'"
                    OutputRange = TopLeftRange
                    ' Data starts on row 7 with zero extra offset, so it sits directly under the
                    ' numbered headings.
                    OutputRange = OutputRange.Offset(7, 0)
                    OutputRangeRowOffset = 0
                    OutputRangeColumnOffset = 0
                    NumberOfRows = 131
                    ' The width must match the sixteen headings, otherwise the array formula's
                    ' columns would not line up with their labels.
                    NumberOfColumns = 16
                    CellTableUR = CType(ExcelApp.Cells(NumberOfRows, NumberOfColumns), Excel.Range)
                    OutputRange = OutputRange.Offset(OutputRangeRowOffset, OutputRangeColumnOffset)
                    ' Relative to the cursor at (7, 0), this is a 131 by 16 block, such as B9:Q139
                    ' for an anchor at B2.
                    OutputRange = OutputRange.Range(FirstRange, CellTableUR)
                    OutputRange.Select()
                    ' The entrance table's qx vector is passed through sMxElemMult with a dummy
                    ' vector built from the limiting-age cell, and the result goes in first; the
                    ' normal table, the disabled table and the age follow as plain addresses.
                    OutputRange.FormulaArray = "=sActuarialTableMultipleDecrement(sMxElemMult(sActuarialqxVector(" & _
                                                Table1Address & "),sActuarialDummyVector(" & Table5Address & ",1))," & _
                                                Table2Address & "," & Table3Address & "," & Table4Address & ")"

            End Select

        Catch ex As Exception
            ' Errors are reported only when the caller supplied an address; with an empty address
            ' text the exception passes without a message.
            If OutputRangeAddress <> "" Then MsgBox(ex.Message, MsgBoxStyle.Exclamation)

        Finally

            ' Each held COM reference is released once if it was set, so Excel does not keep these
            ' range objects alive after the call.
            If Not IsNothing(OutputRange) Then Marshal.ReleaseComObject(OutputRange)
            If Not IsNothing(TableRange) Then Marshal.ReleaseComObject(TableRange)
            If Not IsNothing(TopLeftRange) Then Marshal.ReleaseComObject(TopLeftRange)
            If Not IsNothing(FirstRange) Then Marshal.ReleaseComObject(FirstRange)
            If Not IsNothing(CellTableUR) Then Marshal.ReleaseComObject(CellTableUR)

        End Try

    End Sub


End Class
