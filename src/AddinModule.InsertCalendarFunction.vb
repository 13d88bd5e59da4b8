' Builds a small worksheet block for one of the add-in's calendar functions. The block has a
' column of input labels, a column of default input values, and a formula cell or array block that
' calls the matching worksheet function with the absolute addresses of those inputs. The single
' method moves a one-cell cursor away from the anchor named by OutputRangeAddress. At each step it
' writes and formats one cell, and it collects the input addresses that the formula string is
' built from. Before the layout it loads persistent settings once and caches the persistent
' calendar's holiday list in a shared global. The Finally block releases the COM range references
' the method still holds when it exits.
Option Explicit On
Option Strict On

Imports SAFE.CorporateFinanceTypesModule
Imports SAFE.VBAModule
Imports System.Linq

Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Imports stdole

Imports AddinExpress.MSO

Partial Public Class AddinModule
    Inherits ADXAddinModule

    ''' <summary>
    ''' Writes the block for the function named by CalendarFunction at the range named by
    ''' OutputRangeAddress. A name that matches no Case writes nothing to the sheet and returns
    ''' without error. Each step repeats the same sequence: compute the size corner, shift the
    ''' cursor by (rowOffset, colOffset), resize it from its own top-left cell, select it, then
    ''' write and format. Labels go in the anchor's column and values one column to the right. With
    ''' anchor B2, a three-input layout fills B2:C4, puts the output label in B5 and starts the
    ''' result at C5.
    ''' </summary>
    Public Sub cInsertCalendarFunction(ByVal CalendarFunction As String, ByVal OutputRangeAddress As String)
        ' Absolute A1 addresses of the value cells, captured right after each value is written and
        ' kept in the order the formula takes them. With its first two arguments omitted, Address
        ' returns the dollar form such as $C$2 with no sheet name. The formula therefore points at
        ' these exact cells on the sheet where it is written.
        Dim address1, address2, address3, address4 As String
        ' topLeftCell is cell (1,1) and bottomRightCell is cell (rowCount, colCount). Passed to
        ' rng.Range, they are read relative to rng, so together they describe a block rowCount
        ' rows by colCount columns whose top-left is rng's top-left cell.
        Dim topLeftCell, bottomRightCell As Excel.Range
        Dim colOffset As Integer
        Dim formula, outputLabel As String
        ' rowCount and colCount set the size of the block written at the current step. They are 1
        ' by 1 for every label and input, 1 by 3 for the holiday output, and 3 by 1 for the
        ' sequence outputs.
        Dim rowCount As Integer
        Dim label1, label2, label3, label4 As String
        ' Cursor range. After each step it is the cell or output block just written, and the next
        ' Offset is measured from it. The steps must therefore run in the order shown: inserting,
        ' moving or removing one step shifts every cell written after it.
        Dim rng As Excel.Range
        ' rowOffset and colOffset are the move from the previous cell. (0,1) steps right from a
        ' label to its value, and (1,-1) steps down one row and back one column from a value to
        ' the next label. The first step of every case uses (0,0).
        Dim rowOffset As Integer = 0
        colOffset = 0
        rowCount = 1
        ' Typed Object because the defaults mix a calendar-name string, plain numbers and the
        ' boolean True. Each one is assigned to a cell's Value exactly as set in its Case.
        Dim value1, value2, value3, value4 As Object
        Dim colCount As Integer = 1
        ' Clearing the three COM references up front lets the Finally block tell which ones were
        ' actually assigned before the method exits.
        rng = Nothing
        topLeftCell = Nothing
        bottomRightCell = Nothing

        ' Persistent settings are loaded only while this global flag is false. The holiday cache
        ' below is filled in the same branch, so when the flag is true both steps are skipped and
        ' the earlier cache stays in place.
        If Not SAFEGeneralGlobals.globalVariaveisPersistentesImportadas Then
            cCarregaVariaveisPersistentes()
            ' Calls a function with the same name as the one the holidays layout puts in its sheet
            ' formula. It passes the persistent calendar name where the sheet version takes the
            ' calendar cell, and 0 and 100000 where it takes the start and end cells. The result
            ' is stored in a shared global. The CType to Object() throws if the result is not an
            ' object array. This runs before the Try, so such an error reaches the caller while no
            ' COM range is held yet.
            SAFEFinanceGlobals.TargetCalendarWeekDayHolidays = CType(XLLModule1.XLLContainer.sCalendarWeekdayHolidays(SAFEFinanceGlobals.globalFinancePersistentCalendarName, 0, 100000), Object())
        End If

        ' An exception anywhere in the layout stops it at that step. Cells already written stay on
        ' the sheet, and the Catch below passes the exception on to the caller. The
        ' Finally block still releases the COM references.
        Try
            ' ExcelApp.Cells refers to the active sheet. This cell, however, is used only as the
            ' (1,1) corner inside rng.Range, where it stands for rng's own top-left cell rather
            ' than sheet cell A1.
            topLeftCell = CType(ExcelApp.Cells(1, 1), Excel.Range)
            ' Anchor for the whole block. Every step calls rng.Select, and Excel selects a range
            ' only on the active sheet, so the layout cannot get past its first step unless the
            ' anchor is on the active sheet.
            rng = cGetRangeFullAddress(OutputRangeAddress)

            ' Each Case hard-codes its labels, default inputs, output label, worksheet function
            ' name and output size. Numeric defaults are written as plain numbers and display as
            ' dates only in cells that later receive the yyyy-mm-dd number format.
            Select Case CalendarFunction
                ' Three inputs (calendar name, start, end) and a one-row, three-column array
                ' result. With anchor B2, the labels are in B2:B4, the values in C2:C4, the output
                ' label in B5 and the result in C5:E5.
                Case "CalendarWeekdayHolidays"
                    label1 = "Calendar name"
                    ' The default calendar is the persistent one used for the cached holiday list
                    ' above, so the new sheet formula starts with the same calendar.
                    value1 = SAFEFinanceGlobals.globalFinancePersistentCalendarName
                    label2 = "Start date"
                    ' Start and end are written as numbers. The date format applied after each
                    ' write makes them display as dates, while the formula still reads the numbers
                    ' themselves.
                    value2 = 40000
                    label3 = "End date"
                    value3 = 45000

                    ' First step of the case. A zero offset followed by a 1-by-1 resize reduces a
                    ' multi-cell anchor to its top-left cell, so only that cell's position affects
                    ' the layout.
                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    ' Recomputed at every step because rowCount and colCount can change between
                    ' steps. Here (1,1) makes bottomRightCell the same cell position as
                    ' topLeftCell, which gives a single-cell block.
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    ' Resizes from rng's top-left corner. Range(Cells(1,1), Cells(r,c)) called on
                    ' rng spans r rows and c columns starting at rng, so the block size depends
                    ' only on rowCount and colCount, not on where the sheet's A1 is.
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    ' Makes the target the active selection before the write and the format call.
                    ' The cFormatRange helpers used throughout this method are called with no
                    ' range argument.
                    rng.Select()
                    rng.Value = label1
                    ' Label styling. Every label cell in every case goes through this same call,
                    ' including the output label.
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    ' (0,1) puts the calendar-name value in the cell to the right of its label.
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    ' Captured now, while rng is still the value cell. The next step moves rng on,
                    ' and this address is what links the formula's first argument to this cell.
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    ' (1,-1) moves down one row and back to the label column for the next input,
                    ' reversing the previous step's move to the right.
                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    ' Set after cFormatRange_InputValue1, so yyyy-mm-dd is the last number format
                    ' applied to this input.
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    outputLabel = "Weekday holidays"
                    ' Built from the three captured addresses, in the order the inputs were laid
                    ' out. For anchor B2 this gives =sCalendarWeekdayHolidays($C$2,$C$3,$C$4).
                    ' Changing the order of the input steps changes which cell feeds which
                    ' argument.
                    formula = "=sCalendarWeekdayHolidays(" & address1 & "," & address2 & "," & address3 & ")"

                    ' The output label goes one row below the last input, back in the label
                    ' column.
                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    ' colCount 3 gives a one-row, three-column block starting to the right of the
                    ' output label, for example C5:E5 with anchor B2.
                    colCount = 3
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' FormulaArray enters one array formula over all three cells, and Excel
                    ' spreads the returned values across them. Values beyond the third are not
                    ' shown. The three cells belong to a single array formula and can only be
                    ' edited or cleared together.
                    rng.FormulaArray = formula
                    ' Result cells use cFormatRange_ParameterValue1 instead of the input-value
                    ' helper that the editable inputs receive.
                    cFormatRange_ParameterValue1(True)
                    ' Applied to the whole three-cell block after the style call, so every
                    ' returned value in it displays as yyyy-mm-dd.
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Two date inputs and a single-cell result. With anchor B2, the labels are in
                ' B2:B3, the values in C2:C3, the output label in B4 and the formula in C4.
                Case "BusinessDaysBetween"
                    label1 = "Start date"
                    ' Both defaults are the number 1. Each input gets the date format below, so
                    ' both show as dates while the formula reads the number.
                    value1 = 1
                    label2 = "End date"
                    value2 = 1

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    ' Becomes the first argument of sBusinessDaysBetween.
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    outputLabel = "Business Days Between"
                    ' For anchor B2 this gives =sBusinessDaysBetween($C$2,$C$3), with the start
                    ' cell first and the end cell second.
                    formula = "=sBusinessDaysBetween(" & address1 & "," & address2 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' The result is a single cell, so a plain Formula is used instead of
                    ' FormulaArray. No yyyy-mm-dd format is applied to this result, unlike the
                    ' date outputs in the other cases.
                    rng.Formula = formula
                    cFormatRange_ParameterValue1(True)

                ' A start date plus a count, with a single-cell result formatted as a date. With
                ' anchor B2, the inputs are in C2 and C3, the output label in B4 and the formula
                ' in C4.
                Case "BusinessDaysAfter"
                    label1 = "Start date"
                    value1 = 1
                    label2 = "Number of business days"
                    ' Default count is 0.
                    value2 = 0

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    ' The count cell receives only the input-value style, not the yyyy-mm-dd
                    ' format given to the start date above.
                    cFormatRange_InputValue1(True)

                    outputLabel = "Date"
                    ' For anchor B2 this gives =sBusinessDaysAfter($C$2,$C$3), with the start date
                    ' first and the count second.
                    formula = "=sBusinessDaysAfter(" & address1 & "," & address2 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' Single-cell result. The date format that follows is the only one in this
                    ' case applied to an output.
                    rng.Formula = formula
                    cFormatRange_ParameterValue1(True)
                    ' Set after the style call, so the returned value displays as yyyy-mm-dd.
                    rng.NumberFormat = "yyyy-mm-dd"

                ' The smallest layout: one input and one result. With anchor B2, B2 holds the
                ' label, C2 the date, B3 the output label and C3 the formula
                ' =sIsBusinessDay($C$2).
                Case "IsBusinessDay"
                    label1 = "Date"
                    value1 = 1

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    outputLabel = "Is business day?"
                    formula = "=sIsBusinessDay(" & address1 & ")"

                    ' Only one input row comes before it, so the output label lands one row below
                    ' the anchor.
                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' Single-cell result with no date format applied after the style call.
                    rng.Formula = formula
                    cFormatRange_ParameterValue1(True)

                ' Start date, a count and a By column? flag, with a three-row result. With anchor
                ' B2, the inputs are in C2:C4, the output label in B5 and the result block in
                ' C5:C7.
                Case "SequenceOfBusinessDaysSince"
                    label1 = "Start date"
                    value1 = 1
                    label2 = "Number of businness days"
                    ' The default count of 3 equals the three rows given to the output block. The
                    ' block size is fixed in this method, so raising the count in the sheet does
                    ' not enlarge it.
                    value2 = 3
                    label3 = "By column?"
                    ' Written as a boolean cell value. The output block built below for this
                    ' default is a single column.
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    ' The count and flag inputs each receive only the input-value style; in this
                    ' case only the start date gets the date format.
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives =sSequenceOfBusinessDaysSince($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfBusinessDaysSince(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    ' rowCount 3 and colCount 1 give a three-cell column starting beside the
                    ' output label.
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' One array formula across the three cells. Excel places the returned array
                    ' into this block, and any part of it beyond the block is not shown.
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    ' Applied to all three result cells so each value in the sequence displays as
                    ' a date.
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Same layout as the previous sequence case, but an end date replaces the count.
                ' The start and end dates both get the date format and the flag does not. The
                ' result is a three-row date block starting one column right of the output label.
                Case "SequenceOfBusinessDaysBetween"
                    label1 = "Start date"
                    value1 = 1
                    label2 = "End date"
                    ' Defaults 1 and 5 are written as numbers and shown as dates. The result block
                    ' stays three rows regardless of the span between the two dates.
                    value2 = 5
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives =sSequenceOfBusinessDaysBetween($C$2,$C$3,$C$4),
                    ' with start, end and flag in layout order.
                    formula = "=sSequenceOfBusinessDaysBetween(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' Array formula over the fixed three-row block, as in the other sequence
                    ' cases.
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Reference date, number of months and the flag, with a three-row date result.
                ' Only the reference date input gets the date format.
                Case "SequenceOfFirstBusinessDayInMonth"
                    label1 = "Reference date"
                    value1 = 1
                    label2 = "Number of months"
                    ' The default of 3 months equals the three result rows created below.
                    value2 = 3
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives
                    ' =sSequenceOfFirstBusinessDayInMonth($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfFirstBusinessDayInMonth(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' One array formula over the three-row block. Only the part of the returned
                    ' array that fits in the block is shown.
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' The four-input layout. With anchor B2, the inputs fill B2:C5, the output label
                ' goes in B6 and the result in C6:C8.
                Case "SequenceOfFirstBusinessDayOnOrAfterDayN"
                    label1 = "Reference date"
                    ' Unlike most sequence cases, the reference date defaults to 40000 rather than
                    ' 1. This is the same number the holidays layout writes as its start date.
                    value1 = 40000
                    label2 = "Number of months"
                    value2 = 3
                    label3 = "Day of the month?"
                    ' Day-of-month input, default 15. It is written as a plain number and receives
                    ' no date format.
                    value3 = 15
                    label4 = "By column?"
                    value4 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label4
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value4
                    ' The fourth captured address; it becomes the formula's fourth argument, after
                    ' the day of the month.
                    address4 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives
                    ' =sSequenceOfFirstBusinessDayOnOrAfterDayN($C$2,$C$3,$C$4,$C$5).
                    formula = "=sSequenceOfFirstBusinessDayOnOrAfterDayN(" & address1 & "," & address2 & "," & address3 & "," & address4 & ")"

                    ' One row below the fourth input, so in this layout the output label sits in
                    ' the fifth row of the block.
                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' Array formula over three rows starting beside the output label, C6:C8 for
                    ' anchor B2.
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Same shape, labels and defaults as the on-or-after case. The two differ only in
                ' the worksheet function named in the formula, so a layout change made to one is
                ' not picked up by the other.
                Case "SequenceOfFirstBusinessDayOnOrBeforeDayN"
                    label1 = "Reference date"
                    value1 = 40000
                    label2 = "Number of months"
                    value2 = 3
                    label3 = "Day of the month?"
                    value3 = 15
                    label4 = "By column?"
                    value4 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label4
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value4
                    address4 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives
                    ' =sSequenceOfFirstBusinessDayOnOrBeforeDayN($C$2,$C$3,$C$4,$C$5).
                    formula = "=sSequenceOfFirstBusinessDayOnOrBeforeDayN(" & address1 & "," & address2 & "," & address3 & "," & address4 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' Three-row array result, formatted as dates on the next lines like the other
                    ' sequence outputs.
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Reference date, number of quarters and the flag, with a three-row date result.
                ' The default count of 3 equals the number of result rows.
                Case "SequenceOfFirstBusinessDayInQuarter"
                    label1 = "Reference date"
                    value1 = 1
                    label2 = "Number of quarters"
                    value2 = 3
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives
                    ' =sSequenceOfFirstBusinessDayInQuarter($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfFirstBusinessDayInQuarter(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Reference date, number of years and the flag. The layout matches the month and
                ' quarter cases step for step; only the count label and the function name differ.
                Case "SequenceOfFirstBusinessDayInYear"
                    label1 = "Reference date"
                    value1 = 1
                    label2 = "Number of years"
                    value2 = 3
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives =sSequenceOfFirstBusinessDayInYear($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfFirstBusinessDayInYear(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Reference date, number of months and the flag, calling the last-business-day
                ' function. The layout and defaults match the first-business-day month case.
                Case "SequenceOfLastBusinessDayInMonth"
                    label1 = "Reference date"
                    value1 = 1
                    label2 = "Number of months"
                    value2 = 3
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives =sSequenceOfLastBusinessDayInMonth($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfLastBusinessDayInMonth(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Quarter version of the last-business-day sequence. It has the same three inputs
                ' and a three-row result.
                Case "SequenceOfLastBusinessDayInQuarter"
                    label1 = "Reference date"
                    value1 = 1
                    label2 = "Number of quarters"
                    value2 = 3
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives
                    ' =sSequenceOfLastBusinessDayInQuarter($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfLastBusinessDayInQuarter(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                ' Year version of the last-business-day sequence. The defaults are reference date
                ' 1, count 3 and flag True, and the result is three rows.
                Case "SequenceOfLastBusinessDayInYear"
                    label1 = "Reference date"
                    value1 = 1
                    label2 = "Number of years"
                    value2 = 3
                    label3 = "By column?"
                    value3 = True

                    rowOffset = 0
                    colOffset = 0
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label1
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value1
                    address1 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label2
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value2
                    address2 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = label3
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = value3
                    address3 = rng.Address(, , Excel.XlReferenceStyle.xlA1)
                    cFormatRange_InputValue1(True)

                    outputLabel = "Sequence"
                    ' For anchor B2 this gives =sSequenceOfLastBusinessDayInYear($C$2,$C$3,$C$4).
                    formula = "=sSequenceOfLastBusinessDayInYear(" & address1 & "," & address2 & "," & address3 & ")"

                    rowOffset = 1
                    colOffset = -1
                    rowCount = 1
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    rng.Value = outputLabel
                    cFormatRange_InputLabel1(True)

                    rowOffset = 0
                    colOffset = 1
                    rowCount = 3
                    colCount = 1
                    bottomRightCell = CType(ExcelApp.Cells(rowCount, colCount), Excel.Range)
                    rng = rng.Offset(rowOffset, colOffset)
                    rng = rng.Range(topLeftCell, bottomRightCell)
                    rng.Select()
                    ' Last write of the case; after the number format below, control leaves the
                    ' Select and goes to the Finally block.
                    rng.FormulaArray = formula
                    cFormatRange_ParameterValue1(True)
                    rng.NumberFormat = "yyyy-mm-dd"
            End Select

        Catch ex As Exception
            Throw

        Finally
            ' Releases the range each variable refers to when the method exits, which after a
            ' complete layout is the output block. The Nothing check covers a variable that was
            ' never assigned.
            If Not IsNothing(rng) Then Marshal.ReleaseComObject(rng)
            If Not IsNothing(topLeftCell) Then Marshal.ReleaseComObject(topLeftCell)
            ' bottomRightCell is still Nothing when CalendarFunction matches no Case, or when an
            ' error occurs before the first layout step, so this release needs its guard.
            If Not IsNothing(bottomRightCell) Then Marshal.ReleaseComObject(bottomRightCell)
        End Try
    End Sub

End Class
