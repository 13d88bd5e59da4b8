' Excel range helpers for the add-in. They outer-join time-stamped series held in shared
' globalcColumnSeriesFromRange_ fields into one table, find the top-left cell and extent of an
' array-formula block by walking neighbouring cells, re-enter the active cell's formula as an
' array sized to its evaluated result, and resolve, select, read and format ranges by address or
' by the current selection. The three array-block methods use the same walk: first upward, then
' leftward along the row reached. Most methods get COM objects from ExcelApp inside a Try whose
' Catch swallows every error, and release what they obtained in Finally with
' Marshal.ReleaseComObject. The join reads only the shared fields, so they must be filled before
' it is called.
Imports Microsoft.Office.Interop
Imports System.Math
Imports System.Array

Imports SAFEM
Imports SAFEAcademic
Imports SAFEExtreme
Imports SAFEEconometricsGlobals
Imports SAFEYahooFinance
Imports SAFEDataOperations
Imports SAFEFinance

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule


    ''' <summary>
    ''' Seeds WorkingArray with series 0 and its time stamps as the first column, then outer-joins
    ''' each later series onto it in index order. Because the loop runs j from 1 up to
    ''' NumberOfRangeAreas inclusive, the time-stamp and series arrays must hold entries 0 through
    ''' that count. The name row and the time-column drop are applied only after every join, so they
    ''' see the final column layout.
    ''' </summary>
    Public Shared Function cColumnSeriesFromRangeOuterJoin(Optional ExcludeTimeColumn As Boolean = True, Optional IncludeNameRow As Boolean = True) As Object
        Dim NumberOfSeries As Integer = globalcColumnSeriesFromRange_NumberOfRangeAreas
        Dim NumberOfVariables As Integer = UBound(globalcColumnSeriesFromRange_Series(0), 1)
        Dim ArrWithTimeStamps As Object(,) = globalcColumnSeriesFromRange_TimeStamp(0)
        ' The series are held as Double(,), but sMxBindCols binds them beside the Object(,) time
        ' stamps, so they are converted to objects first.
        Dim SeriesObjectFormat As Object(,) = xFromDouble2dToObject2d(globalcColumnSeriesFromRange_Series(0))
        Dim WorkingArray As Object(,) = XLLContainer.sMxBindCols(ArrWithTimeStamps,
                                                                 SeriesObjectFormat,
                                                                 8348712389471288784L)

        Dim SecondTimePeriodWorkingArray As Object(,) = Nothing

        For j = 1 To NumberOfSeries
            ' Each pass builds a time-plus-values block for series j alone, so the outer join can
            ' match it on the time column against everything joined so far.
            SecondTimePeriodWorkingArray =
            XLLContainer.sMxBindCols(globalcColumnSeriesFromRange_TimeStamp(j),
                                     xFromDouble2dToObject2d(globalcColumnSeriesFromRange_Series(j)),
                                     8348712389471288784L)
            WorkingArray =
            XLLContainer.sMxJoinOuter(WorkingArray, SecondTimePeriodWorkingArray, 8348712389471288784L)
        Next

        ' This is the upper bound of the second dimension, so it counts the columns after column
        ' 0. For example, a joined table with columns 0..3 (time plus three series) gives 3, and
        ' the name row gets four cells: "Time" and the names at indexes 0 to 2.
        Dim NumberOfRows As Integer = UBound(WorkingArray, 2)
        Dim ArrToReturn As Object(,) = WorkingArray
        If IncludeNameRow = True Then
            Dim VariableNamesArray(0, NumberOfRows) As String
            VariableNamesArray(0, 0) = "Time"
            For jj = 1 To NumberOfRows
                ' The offset by one is needed because column 0 holds "Time", so joined column jj
                ' takes the name stored at index jj - 1.
                VariableNamesArray(0, jj) = globalcColumnSeriesFromRange_VariableName(jj - 1)
            Next
            ' The name row is bound on top before the column cut below, so when both options are
            ' on, the names are trimmed together with their columns.
            ArrToReturn =
            XLLContainer.sMxBindRows(VariableNamesArray, WorkingArray, 8348712389471288784L)
        End If

        ' Asks sMxGetCols for columns 2 through NumberOfRows + 1, which leaves out the first
        ' column, where the time stamps sit. In the example above this is columns 2 to 4.
        If ExcludeTimeColumn = True Then
            ArrToReturn =
            XLLContainer.sMxGetCols(ArrToReturn, 2, NumberOfRows + 1)
        End If

        Return ArrToReturn

    End Function

#Region "Working with ranges"
    ''' <summary>
    ''' Returns a 1 x 2 array holding {row count, column count} of the array-formula block that
    ''' contains TargetCell. Both values stay 0 when the cell is not part of an array formula, and
    ''' callers test for that pair of zeros.
    ''' </summary>
    Public Shared Function cGetArrayDimensions(TargetCell As Excel.Range) As Double(,)
        Dim NumberOfColumns As Integer = 0
        Dim NumberOfRows As Integer
        NumberOfRows = 0

        If TargetCell.HasArray = True Then
            NumberOfRows = TargetCell.CurrentArray.CurrentArray.Rows.Count
            NumberOfColumns = TargetCell.CurrentArray.CurrentArray.Columns.Count
        End If

        Dim ArrayDimensions(0, 1) As Double
        ArrayDimensions(0, 0) = NumberOfRows
        ArrayDimensions(0, 1) = NumberOfColumns
        Return ArrayDimensions
    End Function

    ''' <summary>
    ''' Walks up while the cell above has the same formula text and the same HasArray flag, then
    ''' walks left along the row reached. For example, from C5 inside an array block C3:E6, the
    ''' upward walk stops at C3 because C2 differs (RowOffset -2), and the left walk stops at once
    ''' because B3 differs, so C3 is returned. A cell outside any array formula is returned
    ''' unchanged.
    ''' </summary>
    Public Shared Function cGetArrayTopLeftCell(TargetCell As Excel.Range) As Excel.Range
        Dim TargetFormula As String = TargetCell.Formula
        Dim ArrayDimensions(,) As Double = cGetArrayDimensions(TargetCell)

        Dim ToStopArrowUp As Boolean = False
        Dim ToStopArrowLeft As Boolean = False

        Dim TargetCellRange As Excel.Range = TargetCell
        Dim RowOffset As Integer = 0
        Dim ColumnOffset As Integer = 0

        If ArrayDimensions(0, 0) <> 0 Or ArrayDimensions(0, 1) <> 0 Then
            Try
                ' Offsetting above row 1 raises a COM error, and the Catch ends the walk while
                ' keeping the offset already reached. This is how a block that starts on the
                ' sheet's first row is handled.
                While ToStopArrowUp = False
                    If TargetCellRange.Offset(RowOffset, 0).Formula = TargetCellRange.Offset(RowOffset - 1, 0).Formula And
                    TargetCellRange.Offset(RowOffset, 0).HasArray = TargetCellRange.Offset(RowOffset - 1, 0).HasArray Then
                        RowOffset = RowOffset - 1
                    Else
                        ToStopArrowUp = True
                    End If
                End While
            Catch ex As Exception
            End Try

            Try
                While ToStopArrowLeft = False
                    ' The left walk runs on the row found by the upward walk, so it traces the top
                    ' edge of the block.
                    If TargetCellRange.Offset(RowOffset, ColumnOffset).Formula = TargetCellRange.Offset(RowOffset, ColumnOffset - 1).Formula And
                    TargetCellRange.Offset(RowOffset, ColumnOffset).HasArray = TargetCellRange.Offset(RowOffset, ColumnOffset - 1).HasArray Then
                        ColumnOffset = ColumnOffset - 1
                    Else
                        ToStopArrowLeft = True
                    End If
                End While
            Catch ex As Exception
            End Try

            TargetCellRange = TargetCellRange.Offset(RowOffset, ColumnOffset)
        End If

        Return TargetCellRange
    End Function

    ''' <summary>
    ''' Finds the block's top-left cell with the same two walks as cGetArrayTopLeftCell, then
    ''' returns a range of the block's size anchored there. A cell outside any array formula yields
    ''' a 1 x 1 range of itself.
    ''' </summary>
    Public Function cGetArrayCells(TargetCell As Excel.Range) As Excel.Range
        Dim TargetFormula As String = TargetCell.Formula
        Dim ArrayDimensions(,) As Double = cGetArrayDimensions(TargetCell)

        Dim ToStopArrowUp As Boolean = False
        Dim ToStopArrowLeft As Boolean = False

        Dim TargetCellRange As Excel.Range = TargetCell
        Dim RowOffset As Integer = 0
        Dim ColumnOffset As Integer = 0
        Dim NumberOfRows As Integer
        Dim NumberOfColumns As Integer

        If ArrayDimensions(0, 0) <> 0 Or ArrayDimensions(0, 1) <> 0 Then
            Try
                While ToStopArrowUp = False
                    If TargetCellRange.Offset(RowOffset, 0).Formula = TargetCellRange.Offset(RowOffset - 1, 0).Formula And
                    TargetCellRange.Offset(RowOffset, 0).HasArray = TargetCellRange.Offset(RowOffset - 1, 0).HasArray Then
                        RowOffset = RowOffset - 1
                    Else
                        ToStopArrowUp = True
                    End If
                End While
            Catch ex As Exception
            End Try

            Try
                While ToStopArrowLeft = False
                    If TargetCellRange.Offset(RowOffset, ColumnOffset).Formula = TargetCellRange.Offset(RowOffset, ColumnOffset - 1).Formula And
                    TargetCellRange.Offset(RowOffset, ColumnOffset).HasArray = TargetCellRange.Offset(RowOffset, ColumnOffset - 1).HasArray Then
                        ColumnOffset = ColumnOffset - 1
                    Else
                        ToStopArrowLeft = True
                    End If
                End While
            Catch ex As Exception
            End Try

            TargetCellRange = TargetCellRange.Offset(RowOffset, ColumnOffset)
        End If

        ' A zero dimension is raised to 1, so a non-array cell still produces a valid one-cell
        ' range.
        If ArrayDimensions(0, 0) = 0 Then
            NumberOfRows = 1
        Else
            NumberOfRows = CInt(ArrayDimensions(0, 0))
        End If

        If ArrayDimensions(0, 1) = 0 Then
            NumberOfColumns = 1
        Else
            NumberOfColumns = CInt(ArrayDimensions(0, 1))
        End If

        ' Range called on a range resolves its arguments relative to that range, so Cells(1, 1) is
        ' the anchor itself. For a 4 x 3 block anchored at C3, Cells(4, 3) maps to E6, giving
        ' C3:E6.
        Dim ArrayCells As Excel.Range = TargetCellRange.Range(ExcelApp.Cells(1, 1), (ExcelApp.Cells(NumberOfRows, NumberOfColumns)))
        Return ArrayCells
    End Function

    ''' <summary>
    ''' Re-enters the active cell's formula as an array formula sized to whatever the formula
    ''' evaluates to. If the cell already belongs to an array block, it first finds the block's
    ''' top-left cell by moving the selection, and clears the old block. It then evaluates the
    ''' formula on the active sheet to get the result's rows and columns, and writes the formula
    ''' over that many cells. The formula text is captured before any clearing, because the clearing
    ''' erases it from the sheet.
    ''' </summary>
    Public Sub cMultipleValuesFormula()
        Dim TargetCell As Excel.Range = ExcelApp.ActiveCell
        Dim TargetCellRange As Excel.Range
        Dim TargetFormula As String = TargetCell.Formula
        Dim ArrayDimensions(,) As Double = cGetArrayDimensions(TargetCell)

        Dim ToStopArrowUp As Boolean = False
        Dim ToStopArrowLeft As Boolean = False

        TargetCellRange = TargetCell

        'This code block select top left corner of the array

        If ArrayDimensions(0, 0) <> 0 Or ArrayDimensions(0, 1) <> 0 Then
            Try
                ' Unlike the other walks, this one moves the actual selection and re-reads
                ' ActiveCell on each step. The sheet's selection ends on the top-left cell of the
                ' block.
                While ToStopArrowUp = False
                    If TargetCellRange.Formula = TargetCellRange.Offset(-1, 0).Formula And
                    TargetCellRange.HasArray = TargetCellRange.Offset(-1, 0).HasArray Then
                        TargetCellRange.Offset(-1, 0).Select()
                        TargetCellRange = ExcelApp.ActiveCell
                    Else
                        ToStopArrowUp = True
                    End If
                End While
            Catch ex As Exception
            End Try


            Try
                While ToStopArrowLeft = False
                    If TargetCellRange.Formula = TargetCellRange.Offset(0, -1).Formula And
            TargetCellRange.HasArray = TargetCellRange.Offset(0, -1).HasArray Then
                        TargetCellRange.Offset(0, -1).Select()
                        TargetCellRange = ExcelApp.ActiveCell
                    Else
                        ToStopArrowLeft = True
                    End If
                End While
            Catch ex As Exception
            End Try

            ' The whole old block is cleared before the resize, so a larger or smaller new block
            ' does not run into the previous array formula.
            Dim RangeToClean As Excel.Range = TargetCellRange.Range(ExcelApp.Cells(1, 1), (ExcelApp.Cells(ArrayDimensions(0, 0), ArrayDimensions(0, 1))))
            RangeToClean.ClearContents()
        End If

        ' Writing the formula as a one-cell array at the anchor puts it back in place before the
        ' result size is known. A non-array cell also goes through this step.
        TargetCellRange.FormulaArray = TargetFormula
        Dim Item1 As Integer = 1
        Dim Item2 As Integer = 1

        'Interesting the excel error catching works with the code below but not the easier xlapp.worksheetfunction.index... syntax?

        Dim WorkingSheet1 As Excel.Worksheet = Nothing
        Dim WorkingSheet2 As Excel.Worksheet = Nothing
        Dim ResultArray As Object
        Dim ResultValues As Object

        ' This covers a formula that returns a reference. Value2 of the evaluated range is a
        ' 1-based Object(,), so its upper bounds are the row and column counts. If the result is
        ' not a range, TryCast gives Nothing, the Value2 read throws, and Item1 and Item2 keep
        ' their values.
        Try
            WorkingSheet1 = ExcelApp.ActiveSheet
            ResultArray = (WorkingSheet1.Evaluate(TargetFormula))
            ResultArray = TryCast(ResultArray, Excel.Range)
            ResultValues = TryCast(ResultArray.value2, Object(,))
            Item1 = UBound(ResultValues, 1)
            Item2 = UBound(ResultValues, 2)
        Catch ex As Exception
        Finally
            If Not IsNothing(WorkingSheet1) Then
                Marshal.ReleaseComObject(WorkingSheet1)
            End If
        End Try

        ' This covers a formula that returns an array of values: the evaluated result is used
        ' directly as Object(,), and its bounds overwrite those found above.
        Try
            Dim TargetFormulaX As String = TargetFormula
            WorkingSheet2 = ExcelApp.ActiveSheet
            Dim ResultMatrix As Object(,) = (WorkingSheet2.Evaluate(TargetFormulaX))
            Item1 = UBound(ResultMatrix, 1)
            Item2 = UBound(ResultMatrix, 2)
        Catch ex As Exception
            Try
                Dim TargetFormulaX As String = TargetFormula
                WorkingSheet2 = ExcelApp.ActiveSheet
                Dim ResultVar = (WorkingSheet2.Evaluate(TargetFormulaX))
                ' Item2 is set from the first dimension before the second-dimension lookup runs.
                ' For a one-dimensional result, UBound on dimension 2 then throws, so the length
                ' becomes the column count and Item1 keeps its earlier value.
                Item2 = UBound(ResultVar, 1) ' a string result variable is one dimensional
                Item1 = UBound(ResultVar, 2)
            Catch ex2 As Exception
            End Try
        Finally
            If Not IsNothing(WorkingSheet2) Then
                Marshal.ReleaseComObject(WorkingSheet2)
            End If
        End Try

        Try
            Dim TargetCellRangeChanger As Excel.Range = Nothing
            ' Both counts are at least 1, so a sum above 2 means more than one cell. For example,
            ' a 3 x 1 result gives 4, and an array formula is written over three rows. A 1 x 1
            ' result gives 2 and is written as an ordinary formula instead.
            If (Item1 + Item2) > 2 Then
                TargetCellRangeChanger = TargetCellRange.Range(ExcelApp.Cells(1, 1), (ExcelApp.Cells(Item1, Item2)))
                TargetCellRangeChanger.Select()
                TargetCellRangeChanger.FormulaArray = TargetFormula
            End If

            If (Item1 + Item2) <= 2 Then
                TargetCellRangeChanger = TargetCellRange.Range(ExcelApp.Cells(1, 1), (ExcelApp.Cells(Item1, Item2)))
                TargetCellRangeChanger.Select()
                TargetCellRangeChanger.Formula = TargetFormula
            End If
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' The Selection object is returned without being released here, so releasing it is left to the
    ''' caller.
    ''' </summary>
    Public Function cGetSelectedRange() As Excel.Range
        Return ExcelApp.Selection
    End Function

    ''' <summary>
    ''' The address is resolved through ExcelApp.Range. If RowNumber or ColNumber is 0, the whole
    ''' range is selected. Otherwise only the cell at that 1-based position inside the range is
    ''' selected: for example, ("B2:D10", 2, 3) selects D3. A bad address or position is silently
    ''' ignored.
    ''' </summary>
    Public Sub cSelectRange(RangeAddress As String, Optional RowNumber As Integer = 0, Optional ColNumber As Integer = 0)
        Dim WorkingRange As Excel.Range = Nothing
        Dim WorkingRangeTopLeft As Excel.Range = Nothing
        Dim FindingString As String = Nothing

        Try
            WorkingRange = ExcelApp.Range(RangeAddress)
            If RowNumber = 0 Or ColNumber = 0 Then
                WorkingRange.Select()
            Else
                WorkingRangeTopLeft = WorkingRange.Cells(RowNumber, ColNumber)
                WorkingRangeTopLeft.Select()
            End If
        Catch
        Finally
            If Not IsNothing(WorkingRange) Then
                Marshal.ReleaseComObject(WorkingRange)
            End If

            If Not IsNothing(WorkingRangeTopLeft) Then
                Marshal.ReleaseComObject(WorkingRangeTopLeft)
            End If

        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the selection has no readable Address, because the Catch leaves
    ''' ReturnString unset.
    ''' </summary>
    Public Function cGetSelectedRangeAddress() As String
        Dim WorkingRange As Excel.Range = Nothing
        Dim ReturnString As String = Nothing

        Try
            WorkingRange = ExcelApp.Selection
            ReturnString = WorkingRange.Address
        Catch
        Finally
            If Not IsNothing(WorkingRange) Then
                Marshal.ReleaseComObject(WorkingRange)
            End If
        End Try
        Return ReturnString
    End Function

    ''' <summary>
    ''' The selection's Parent is the worksheet that holds it, so this returns that sheet's name, or
    ''' Nothing on failure.
    ''' </summary>
    Public Function cGetSelectedRangeSheet() As String
        Dim WorkingRange As Excel.Range = Nothing
        Dim ReturnString As String = Nothing

        Try
            WorkingRange = ExcelApp.Selection
            ReturnString = WorkingRange.Parent.name
        Catch
        Finally
            If Not IsNothing(WorkingRange) Then
                Marshal.ReleaseComObject(WorkingRange)
            End If
        End Try
        Return ReturnString
    End Function

    ''' <summary>
    ''' Reads the active workbook's name rather than anything taken from the selection.
    ''' </summary>
    Public Function cGetSelectedRangeWorkbook() As String
        Dim WorkingWorkbook As Excel.Workbook = Nothing
        Dim ReturnString As String = Nothing

        Try
            WorkingWorkbook = ExcelApp.ActiveWorkbook
            ReturnString = WorkingWorkbook.Name
        Catch
        Finally
            If Not IsNothing(WorkingWorkbook) Then
                Marshal.ReleaseComObject(WorkingWorkbook)
            End If
        End Try
        Return ReturnString
    End Function

    ''' <summary>
    ''' Returns the active sheet's name, or Nothing when it cannot be read.
    ''' </summary>
    Public Function cGetSelectedRangeWorksheet() As String
        Dim WorkingWorksheet As Excel.Worksheet = Nothing
        Dim ReturnString As String = Nothing

        Try
            WorkingWorksheet = ExcelApp.ActiveSheet
            ReturnString = WorkingWorksheet.Name
        Catch
        Finally
            If Not IsNothing(WorkingWorksheet) Then
                Marshal.ReleaseComObject(WorkingWorksheet)
            End If
        End Try
        Return ReturnString
    End Function

    ''' <summary>
    ''' Picks a parsing route from the separators present. The "]" test runs last, so it wins over
    ''' "!". For example, "'[Book1.xlsx]Sheet 1'!A1:B2" splits on "!" into "'[Book1.xlsx]Sheet 1'"
    ''' and "A1:B2". Splitting the first part on "]" and stripping quotes and "[" then gives
    ''' workbook "Book1.xlsx" and sheet "Sheet 1". Any failure returns Nothing. The returned range
    ''' is left for the caller to release, while the workbook and worksheet objects obtained here
    ''' are released.
    ''' </summary>
    Public Function cGetRangeFullAddress(RangeFullAddress As String) As Excel.Range
        Dim WorkingRangeName As String = Nothing
        Dim WorkingSheetName As String = Nothing
        Dim WorkingWorkbookName As String = Nothing

        Dim RangeType As String = "onlyrangename"
        If RangeFullAddress.Contains("!") Then RangeType = "sheetnamerangename"
        If RangeFullAddress.Contains("]") Then RangeType = "workbooknamesheetnamerangename"

        Dim WorkingWorkbook As Excel.Workbook = Nothing
        Dim WorkingWorksheet As Excel.Worksheet = Nothing
        Dim WorkingRangeFullAddress As Excel.Range = Nothing

        Try
            Select Case RangeType
                Case "onlyrangename"
                    ' A bare address or name is resolved through ExcelApp.Range, against whatever
                    ' is active.
                    WorkingRangeFullAddress = ExcelApp.Range(RangeFullAddress)
                Case "sheetnamerangename"
                    WorkingRangeName = RangeFullAddress.Split("!")(1)
                    WorkingSheetName = RangeFullAddress.Split("!")(0)
                    WorkingSheetName = Replace(WorkingSheetName, "'", "")
                    WorkingWorksheet = ExcelApp.Worksheets(WorkingSheetName)
                    WorkingRangeFullAddress = WorkingWorksheet.Range(WorkingRangeName)
                Case "workbooknamesheetnamerangename"
                    WorkingRangeName = RangeFullAddress.Split("!")(1)
                    WorkingSheetName = RangeFullAddress.Split("!")(0)
                    WorkingWorkbookName = WorkingSheetName.Split("]")(0)
                    WorkingSheetName = WorkingSheetName.Split("]")(1)
                    WorkingSheetName = Replace(WorkingSheetName, "'", "")
                    WorkingWorkbookName = Replace(WorkingWorkbookName, "[", "")
                    WorkingWorkbookName = Replace(WorkingWorkbookName, "'", "")
                    WorkingWorkbook = ExcelApp.Workbooks(WorkingWorkbookName)
                    WorkingWorksheet = WorkingWorkbook.Worksheets(WorkingSheetName)
                    WorkingRangeFullAddress = WorkingWorksheet.Range(WorkingRangeName)
            End Select
        Catch
        Finally
            If Not IsNothing(WorkingWorkbook) Then Marshal.ReleaseComObject(WorkingWorkbook)
            If Not IsNothing(WorkingWorksheet) Then Marshal.ReleaseComObject(WorkingWorksheet)
        End Try

        Return WorkingRangeFullAddress

    End Function

    ''' <summary>
    ''' Value, not Value2, is read. A single cell gives a scalar and a multi-cell range gives a 2-D
    ''' array. Nothing is returned if the address cannot be resolved. The range obtained from
    ''' cGetRangeFullAddress is released here, because that function leaves releasing it to its
    ''' caller.
    ''' </summary>
    Public Function cGetRangeValuesUsingFullAddress(RangeFullAddress As String) As Object
        Dim WorkingRangeFullAddress As Excel.Range = Nothing
        Dim ReturnObject As Object = Nothing
        Try
            WorkingRangeFullAddress = cGetRangeFullAddress(RangeFullAddress)
            ReturnObject = WorkingRangeFullAddress.Value
        Catch
        Finally
            If Not IsNothing(WorkingRangeFullAddress) Then Marshal.ReleaseComObject(WorkingRangeFullAddress)
        End Try
        Return ReturnObject
    End Function
    ''' <summary>
    ''' Activates an open workbook by name. An unknown name raises an error that is swallowed,
    ''' leaving the active workbook unchanged.
    ''' </summary>
    Public Sub cSelectWorkbook(WorkbookName As String)
        Dim WorkingWorkbook As Excel.Workbook = Nothing
        Dim FindingString As String = Nothing

        Try
            WorkingWorkbook = ExcelApp.Workbooks(WorkbookName)
            WorkingWorkbook.Activate()
        Catch
        Finally
            If Not IsNothing(WorkingWorkbook) Then
                Marshal.ReleaseComObject(WorkingWorkbook)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' ExcelApp.Worksheets refers to the active workbook, so only sheets in that workbook can be
    ''' activated by this name lookup.
    ''' </summary>
    Public Sub cSelectWorksheet(WorksheetName As String)
        Dim WorkingWorksheet As Excel.Worksheet = Nothing
        Dim FindingString As String = Nothing

        Try
            WorkingWorksheet = ExcelApp.Worksheets(WorksheetName)
            WorkingWorksheet.Activate()
        Catch
        Finally
            If Not IsNothing(WorkingWorksheet) Then
                Marshal.ReleaseComObject(WorkingWorksheet)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Formats the current selection as a report title: 20-point Verdana in RGB(0, 32, 96) on every
    ''' selected cell. It also draws a continuous bottom border in RGB(0, 112, 192) along 15 columns
    ''' starting at the selection's top-left cell. For example, a selection at B2 gets its border on
    ''' B2:P2.
    ''' </summary>
    Public Sub cFormatRange_ReportTitle1()
        Dim WorkingRange As Excel.Range = Nothing
        Dim WorkingRangeInterior As Excel.Interior = Nothing
        Dim WorkingRangeBorders As Excel.Borders = Nothing
        Dim WorkingBorder As Excel.Border = Nothing
        Dim WorkingRangeFont As Excel.Font = Nothing
        Dim WorkingRangeToFormat As Excel.Range = Nothing

        Try
            WorkingRange = ExcelApp.Selection
            WorkingRangeFont = WorkingRange.Font
            WorkingRangeFont.Size = 20
            WorkingRangeFont.Name = "Verdana"
            WorkingRangeFont.Color = RGB(0, 32, 96)

            ' Cells are resolved relative to WorkingRange, so the border row is the selection's
            ' first row, whatever the selection's width.
            WorkingRangeToFormat = WorkingRange.Range(ExcelApp.Cells(1, 1), (ExcelApp.Cells(1, 15)))
            With WorkingRangeToFormat
                .Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                .Borders(Excel.XlBordersIndex.xlEdgeBottom).Color = RGB(0, 112, 192)
                .Borders(Excel.XlBordersIndex.xlEdgeBottom).Weight = 10
            End With

        Catch
        Finally
            ' The selection and the 15-column range are released here whenever they were obtained.
            If Not IsNothing(WorkingRange) Then
                Marshal.ReleaseComObject(WorkingRange)
            End If

            If Not IsNothing(WorkingRangeToFormat) Then
                Marshal.ReleaseComObject(WorkingRangeToFormat)
            End If

            If Not IsNothing(WorkingRangeInterior) Then
                Marshal.ReleaseComObject(WorkingRangeInterior)
                If Not IsNothing(WorkingRangeBorders) Then
                    Marshal.ReleaseComObject(WorkingRangeBorders)
                End If
            End If

            If Not IsNothing(WorkingBorder) Then
                Marshal.ReleaseComObject(WorkingBorder)
                If Not IsNothing(WorkingRangeFont) Then
                    Marshal.ReleaseComObject(WorkingRangeFont)
                End If
            End If
        End Try

    End Sub

#End Region

End Class
