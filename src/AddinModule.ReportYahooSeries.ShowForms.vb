' Builds Excel reports of Yahoo quotes and opens the add-in's analysis forms. Both report methods
' read a ticker range the same way and keep entries of three or more characters. They then write
' labelled input cells and splice those cells' A1 addresses into an array formula that calls
' sGetYahooCurrentQuote or sGetYahooHistoricalQuotes, so editing those cells changes the formula's
' inputs. Every layout step moves the current range with Offset and then re-sizes it from range1
' to range2, so each position depends on where the previous step left the range. The cShow methods
' each open a new modeless form instance.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

Partial Public Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ''' <summary>
    ''' Writes the field name, a row of tickers and a live current-quote array formula, all placed
    ''' relative to the destination address.
    ''' </summary>
    Sub cReportHistoricalYahooSeriesRTD(ByVal tickersrangeaddress As String, _
                                        ByVal destinationrangeaddress As String, _
                                        ByVal field As String)

        Dim window As Excel.Window = Nothing
        Dim sheet As Excel.Worksheet = Nothing
        Dim range As Excel.Range = Nothing
        Dim range1 As Excel.Range = Nothing
        Dim range2 As Excel.Range = Nothing
        Dim values(,) As Object = New Object(0, 0) {}
        Dim tickersvalue As Object = Nothing
        Dim tickersstring() As String = Nothing
        Dim column As Integer = 0
        Dim row As Integer = 0
        Dim row1 As Integer = 1
        Dim col1 As Integer = 1
        Dim startdate As String
        Dim enddate As String
        Dim frequency As String
        Dim tickers As String
        Dim myField As String = field
        Dim nbtickers As Integer

        Try

            range = cGetRangeFullAddress(tickersrangeaddress)
            Try
                tickersvalue = range.Value
                ' A multi-cell Value is a 1-based two-dimensional array, so p is the row count and
                ' n the column count; a single-cell Value is a scalar, so UBound throws and the
                ' Catch takes the one-ticker path.
                Dim p As Integer = UBound(tickersvalue, 1)
                Dim n As Integer = UBound(tickersvalue, 2)
                ReDim tickersstring(p * n)
                Dim c As Integer = 0
                For i = 1 To p
                    For j = 1 To n
                        ' Shorter entries, including empty cells (CStr gives ""), are dropped. If
                        ' none pass, c stays 0, the array ends up with zero length and nbtickers
                        ' becomes 0.
                        If CStr(tickersvalue(i, j)).Length >= 3 Then
                            tickersstring(c) = tickersvalue(i, j)
                            c = c + 1
                        End If
                    Next j
                Next i
                ReDim Preserve tickersstring(c - 1)
            Catch ex As Exception
                tickersvalue = range.Value
                ' Exiting here still runs the outer Finally, so the ticker range is released.
                If CStr(tickersvalue).Length < 3 Then Exit Sub
                ReDim tickersstring(0)
                tickersstring(0) = tickersvalue
            End Try

            nbtickers = UBound(tickersstring) + 1

            range = cGetRangeFullAddress(destinationrangeaddress)
            ' A1 serves as the top-left corner when re-sizing each block: range.Range(range1,
            ' range2) gives a row1-by-col1 block that starts at the offset cell.
            range1 = ExcelApp.Cells(1, 1)

            row = 1 : column = 0 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            ' For destination D5 this selects D6 (one row down), which receives the field name.
            ' Its address is kept for the formula.
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()

            range.Value = field
            Dim fieldcell As String = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            cFormatRange_InputLabel1(True)

            ' Moves up one row and right one column from the field cell. With D6 this gives E5,
            ' widened to nbtickers columns, e.g. E5:G5 for three tickers.
            row = -1 : column = 1 : row1 = 1 : col1 = nbtickers
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()

            ' A one-dimensional array fills across a single row, which is why the ticker block is
            ' horizontal.
            range.Value = tickersstring
            ' Address returns an absolute reference such as "$E$5:$G$5", so the formula keeps
            ' pointing at these cells if it is copied.
            tickers = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
            cFormatRange_InputLabel1(True)

            row = 1 : column = 0 : row1 = 1 : col1 = nbtickers
            range2 = ExcelApp.Cells(row1, col1)
            ' One row below the tickers, e.g. E6:G6, one quote cell per ticker.
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            ' Entered as an array formula over the whole block, so each column gets the result for
            ' the ticker above it.
            range.FormulaArray = "=sGetYahooCurrentQuote(" & tickers & "," & fieldcell & ")"
            cFormatRange_ParameterValue1(True)

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

            ' Releases only the COM references these variables hold at the end; sheet and window
            ' are still Nothing in this method.
            If Not IsNothing(range) Then Marshal.ReleaseComObject(range)
            If Not IsNothing(range1) Then Marshal.ReleaseComObject(range1)
            If Not IsNothing(range2) Then Marshal.ReleaseComObject(range2)
            If Not IsNothing(sheet) Then Marshal.ReleaseComObject(sheet)
            If Not IsNothing(window) Then Marshal.ReleaseComObject(window)

        End Try

    End Sub
    ''' <summary>
    ''' Creates a "Series" sheet with labelled inputs for start date, end date, frequency and field,
    ''' a ticker header row, and a historical-quotes array formula sized from the date span.
    ''' </summary>
    Sub cReportHistoricalYahooSeries(ByVal tickersrangeaddress As String, _
                                     ByVal startdate As Integer, _
                                     ByVal enddate As Integer, _
                                     ByVal DayOrWeekOrMonth As String, _
                                     ByVal field As String)

        Dim window As Excel.Window = Nothing
        Dim sheet As Excel.Worksheet = Nothing
        Dim range As Excel.Range = Nothing
        Dim range1 As Excel.Range = Nothing
        Dim range2 As Excel.Range = Nothing
        Dim values(,) As Object = New Object(0, 0) {}
        Dim tickersvalue As Object = Nothing
        Dim tickersstring() As String = Nothing
        Dim column As Integer = 0
        Dim row As Integer = 0
        Dim row1 As Integer = 1
        Dim col1 As Integer = 1
        Dim startdatestring As String
        Dim enddatestring As String
        Dim frequency As String
        Dim tickers As String
        Dim myField As String = field
        Dim nbtickers As Integer

        Try

            range = cGetRangeFullAddress(tickersrangeaddress)
            Try
                tickersvalue = range.Value
                Dim p As Integer = UBound(tickersvalue, 1)
                Dim n As Integer = UBound(tickersvalue, 2)
                ReDim tickersstring(p * n)
                Dim c As Integer = 0
                For i = 1 To p
                    For j = 1 To n
                        If CStr(tickersvalue(i, j)).Length >= 3 Then
                            tickersstring(c) = tickersvalue(i, j)
                            c = c + 1
                        End If
                    Next j
                Next i
                ReDim Preserve tickersstring(c - 1)
            Catch ex As Exception
                tickersvalue = range.Value
                If CStr(tickersvalue).Length < 3 Then Exit Sub
                ReDim tickersstring(0)
                tickersstring(0) = tickersvalue
            End Try

            nbtickers = UBound(tickersstring) + 1

            ' The window and sheet below are read from the application's active objects, so they
            ' refer to whatever sheet is active after this call.
            cNewWorksheetWithName("Series")
            window = ExcelApp.ActiveWindow
            window.DisplayGridlines = False
            sheet = ExcelApp.ActiveSheet
            sheet.Columns("A:B").ColumnWidth = 2.5

            '''''''''''''''''''''''''''''''' TITLE

            range = ExcelApp.Range("A1")
            range1 = ExcelApp.Cells(1, 1)

            ' Offsets from A1 place the title in B2. Later steps go C4 ("TIME SERIES:"), C6/D6
            ' start date, C7/D7 end date, C8/D8 frequency, C9/D9 field, C11 "DATE" and tickers
            ' from D11.
            row = 1 : column = 1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            ' Each block is selected before a cFormatRange_ call, which receives no range of its
            ' own.
            range.Select()

            range.Value = "HISTORICAL ASSETS PRICES"
            cFormatRange_ReportTitle1()

            '''''''''''''''''' SERIES DATES

            row = 2 : column = 1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = "TIME SERIES:"
            cFormatRange_Heading1()

            '''''''''''''''' START DATE

            row = 2 : column = 0 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = "Start Date:"
            cFormatRange_InputLabel1(True)

            row = 0 : column = 1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            ' The integer is written as an Excel date serial, and the yyyy-mm-dd format then shows
            ' it as a date.
            range.Value = startdate
            cFormatRange_InputValue1(True)
            range.NumberFormat = "yyyy-mm-dd"
            startdatestring = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '''''''''''''''' END DATE

            row = 1 : column = -1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = "End Date:"
            cFormatRange_InputLabel1(True)

            row = 0 : column = 1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = enddate
            cFormatRange_InputValue1(True)
            range.NumberFormat = "yyyy-mm-dd"
            enddatestring = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '''''''''''''''' FREQUENCY

            row = 1 : column = -1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = "Frequency:"
            cFormatRange_InputLabel1(True)

            row = 0 : column = 1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = DayOrWeekOrMonth
            cFormatRange_InputValue1(True)
            ' The address of the frequency cell, not its text, goes into the formula, so editing
            ' D8 changes the formula's input.
            frequency = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            row = 1 : column = -1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = "Field:"
            cFormatRange_InputLabel1(True)

            row = 0 : column = 1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = myField
            cFormatRange_InputValue1(True)
            Dim fieldstring As String = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            '''''''''''''''' TICKERS

            row = 2 : column = -1 : row1 = 1 : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = "DATE"
            cFormatRange_InputLabel2(True)

            ' Tickers fill D11 rightwards across nbtickers columns, next to the "DATE" label in
            ' C11.
            row = 0 : column = 1 : row1 = 1 : col1 = nbtickers
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.Value = tickersstring
            cFormatRange_InputLabel2(True)
            tickers = range.Address(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)

            ' Counts calendar days including both ends, e.g. a start 364 days before the end gives
            ' 365.
            Dim nbdates As Integer = enddate - startdate + 1
            ' Estimates how many rows the result needs from the first letter of the frequency, in
            ' any case. For 365 days: daily 365*0.65+60 = 297.25 gives 297, weekly 365/5+10 = 83,
            ' monthly 365/20+10 = 28.25 gives 28. Any other letter keeps the calendar-day count,
            ' and an empty frequency makes Substring throw, which ends in the MsgBox.
            If UCase(DayOrWeekOrMonth).Substring(0, 1) = "D" Then nbdates = CInt(nbdates * 0.65 + 60)
            If UCase(DayOrWeekOrMonth).Substring(0, 1) = "W" Then nbdates = CInt(nbdates / 5 + 10)
            If UCase(DayOrWeekOrMonth).Substring(0, 1) = "M" Then nbdates = CInt(nbdates / 20 + 10)

            ' The date column starts at C12, under "DATE", and runs nbdates rows.
            row = 1 : column = -1 : row1 = nbdates : col1 = 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            range.NumberFormat = "yyyy-mm-dd"

            ' Offset(0,0) keeps C12 as the corner; the block widens to the date column plus one
            ' column per ticker.
            row = 0 : column = 0 : row1 = nbdates : col1 = nbtickers + 1
            range2 = ExcelApp.Cells(row1, col1)
            range = range.Offset(row, column)
            range = range.Range(range1, range2)
            range.Select()
            cFormatRange_ParameterValue2(True)
            ' The array formula fills the whole block, so its size sets how many rows and columns
            ' of results are shown.
            range.FormulaArray = "=sGetYahooHistoricalQuotes(" & tickers & "," & startdatestring & "," & enddatestring & "," & frequency & "," & fieldstring & ")"

        Catch ex As Exception
            MsgBox(ex.Message)

        Finally

            If Not IsNothing(range) Then Marshal.ReleaseComObject(range)
            If Not IsNothing(range1) Then Marshal.ReleaseComObject(range1)
            If Not IsNothing(range2) Then Marshal.ReleaseComObject(range2)
            If Not IsNothing(sheet) Then Marshal.ReleaseComObject(sheet)
            If Not IsNothing(window) Then Marshal.ReleaseComObject(window)

        End Try

    End Sub

    Sub cShowFormYahoo()

        ' Each call creates and shows a new modeless instance, so repeated calls open several
        ' forms; the same holds for the methods below.
        Dim myform As FormYahoo
        myform = New FormYahoo
        myform.Show()

    End Sub
    Sub cShowFormYahooRTD()

        Dim myform As FormYahooRTD
        myform = New FormYahooRTD
        myform.Show()

    End Sub
    Sub cShowFormMarkowitzFrontier()

        Dim myform As FormMarkowitzFrontier
        myform = New FormMarkowitzFrontier
        myform.Show()

    End Sub
    Sub cShowFormBlackLittermanFrontier()

        Dim myform As FormBlackLittermanFrontier
        myform = New FormBlackLittermanFrontier
        myform.Show()

    End Sub
    Sub cShowFormCVaRFrontier()

        Dim myform As FormCVaRFrontier
        myform = New FormCVaRFrontier
        myform.Show()

    End Sub
End Class
