' Excel worksheet functions for business-day arithmetic against a holiday calendar kept in the SQL
' Server database named by the SAFEdbConnectionString setting. sCalendarWeekdayHolidays resolves a
' calendar name to its number and reads that calendar's holiday serials. Each business-day
' function first ensures the persistent settings are loaded and caches the configured calendar's
' holidays in TargetCalendarWeekDayHolidays. It then shifts 1904-system serials by 1462 into the
' 1900 system, calls Excel's NETWORKDAYS, WORKDAY or EOMONTH through the add-in module, and shifts
' results back. Most sequence functions build a one-column array and pass it through Transpose
' only when ByCol is supplied as False.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Extreme.Numerics
Imports Extreme.Statistics
Imports AddinExpress.RTD

Imports SAFE.SAFEDB.SQLDBInteraction
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Web
Imports System.Data.SqlTypes
Imports YahooFinanceAPI

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer
#Region " CALENDAR FUNCTIONS "
#Region " WORKSHEET FUNCTIONS "
        ''' <summary>
        ''' Returns a 1-D array of the stored holiday serials for the named calendar that lie
        ''' between FromDate and ToDate inclusive. It returns #VALUE! when the name table is
        ''' unavailable, the name is not found or the query fails. Serials are compared as stored,
        ''' with no 1904 shift; the business-day functions pass 0 and 100000 to fetch every holiday
        ''' in that serial range.
        ''' </summary>
        Public Shared Function sCalendarWeekdayHolidays(
                                    ByVal CalendarName As String,
                                    ByVal FromDate As Integer,
                                    ByVal ToDate As Integer
                                    ) As Object

            Dim CalendarNames(,) As Object = sCalendarNames()
            If CalendarNames Is Nothing Then Return ADXExcelError.xlErrorValue
            Dim SelectedCalendarNumber As Integer = ZERO_INT
            Dim counter As Integer = Nothing
            ' Column 1 of the name table holds calendar names and column 0 their numbers, and the
            ' first exact match wins. ZERO_INT stays as the not-found marker, so a calendar whose
            ' number equals ZERO_INT can never be selected.
            For counter = 0 To UBound(CalendarNames)
                Dim LocalCalendarName = CalendarNames(counter, 1)
                If LocalCalendarName = CalendarName Then
                    SelectedCalendarNumber = CalendarNames(counter, 0)
                    Exit For
                End If
            Next
            If SelectedCalendarNumber = ZERO_INT Then Return ADXExcelError.xlErrorValue

            Dim vDataTable As System.Data.DataTable = Nothing
            Dim vAdapter As SqlDataAdapter = Nothing
            Dim vConnection As SqlConnection = Nothing
            Dim vDataSet As DataSet = Nothing

            Dim vConnectionString As String = Nothing
            Dim vSelectCommand As String = Nothing
            Dim vDataRow As DataRow = Nothing
            Dim vMaxRowIndex As Integer = 0
            Dim vMaxColIndex As Integer = 0

            vConnectionString = My.Settings.SAFEdbConnectionString

            ' Each returned row carries one holiday serial in its first column.
            vSelectCommand =
                "Select Holidays from Calendars" &
                " Where CalendarNumber=" & SelectedCalendarNumber


            Dim vHolidaysInTheDatabase() = Nothing
            Try
                vConnection = New SqlClient.SqlConnection(vConnectionString)

                vDataSet = New DataSet
                ' An adapter built from a connection string opens and closes its own connection
                ' during Fill; the rows land in a table named Calendars.
                vAdapter = New SqlClient.SqlDataAdapter(vSelectCommand, vConnectionString)
                vAdapter.Fill(vDataSet, "Calendars")
                vDataTable = vDataSet.Tables("Calendars")

                vMaxRowIndex = vDataTable.Rows.Count - 1
                vMaxColIndex = vDataTable.Columns.Count - 1

                ' With zero rows this ReDim gives an empty array (upper bound -1), which passes
                ' through the filter below and comes back as an empty array.
                ReDim vHolidaysInTheDatabase(vMaxRowIndex)

                If vDataTable.Rows.Count > 0 Then

                    Dim vCounter As Integer = 0
                    For vCounter = 0 To vMaxRowIndex
                        vDataRow = vDataTable.Rows(vCounter)
                        vHolidaysInTheDatabase(vCounter) = vDataRow.Item(0)
                    Next
                Else
                End If
            Catch vException As Exception
                ' Any database failure becomes #VALUE! for the cell; the Finally block still runs
                ' before the value is returned.
                Return ADXExcelError.xlErrorValue
            Finally
                vConnection.Close()
            End Try

            ' ToReturn is sized to the full holiday count as an upper bound, and matches are
            ' packed from index 0 while Counter2 counts them. The ReDim Preserve afterwards trims
            ' the unused tail, so holidays 10, 20 and 30 with range 15 to 30 end as {20, 30}.
            Dim ToReturn(UBound(vHolidaysInTheDatabase)) As Object
            'now we select all the holidays that are between FromDate and ToDate
            Dim Counter2 As Integer = ZERO_INT
            For Target = ZERO_INT To UBound(vHolidaysInTheDatabase)
                ' Both bounds are inclusive, so a holiday equal to FromDate or ToDate is kept.
                If vHolidaysInTheDatabase(Target) >= FromDate And
                        vHolidaysInTheDatabase(Target) <= ToDate Then
                    ToReturn(Counter2) = vHolidaysInTheDatabase(Target)
                    Counter2 = Counter2 + 1
                End If
            Next

            ReDim Preserve ToReturn(Counter2 - 1)

            Return ToReturn

        End Function
#End Region


        'XLLWORKBOOK
        Public Shared Function sExcelOptions_IsDate1904() As Boolean
            ' Each option wrapper delegates to the running AddinModule instance, which reads the
            ' workbook or application setting.
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            Return _Module.cExcelOptions_IsDate1904()
        End Function

        Public Shared Function sExcelOptions_FormulaSeparator() As String
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            Return _Module.cExcelOptions_FormulaSeparator()
        End Function

        Public Shared Function sExcelOptions_RowArraySeparator() As String
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            Return _Module.cExcelOptions_RowArraySeparator()
        End Function

        Public Shared Function sExcelOptions_ColumnArraySeparator() As String
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            Return _Module.cExcelOptions_ColumnArraySeparator()
        End Function
        ''' <summary>
        ''' Counts business days from StartDate to EndDate, excluding StartDate and including
        ''' EndDate, with a negative result when EndDate precedes StartDate.
        ''' </summary>
        Public Shared Function sBusinessDaysBetween(
                StartDate As Integer,
                EndDate As Integer
                ) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            ' On first use this loads the persistent variables and caches the configured
            ' calendar's holidays for NETWORKDAYS and WORKDAY; the same guard opens every
            ' business-day function below.
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            ' Equal dates return zero without calling Excel.
            If StartDate = EndDate Then Return ZERO_INT

            Dim OneIf1904 As Boolean = sExcelOptions_IsDate1904()
            Dim Workdays As Integer

            Dim Ref1 As Integer = ZERO_INT

            ' In the 1904 date system serials are 1462 lower than in the 1900 system. Adding 1462
            ' puts inputs on the scale the code uses for the stored holidays, which are compared
            ' as 1900 serials.
            If OneIf1904 Then Ref1 = 1462

            Dim Target1 As Integer = StartDate + Ref1
            Dim Target2 As Integer = EndDate + Ref1

            ' NETWORKDAYS counts both ends, so its magnitude is reduced by one when StartDate is a business day.
            ' Monday to Friday of one week with no holidays gives 5 - 1 = 4.
            Workdays = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Networkdays, Target1, Target2, TargetCalendarWeekDayHolidays)

            ' sIsBusinessDay receives the unshifted StartDate because it applies the 1904 shift
            ' itself. In the reverse direction, a Monday StartDate with the Friday before as
            ' EndDate gives NETWORKDAYS -2, then -2 + 1 = -1.
            Dim Day1isBusinessDay As Boolean = sIsBusinessDay(StartDate)
            If Day1isBusinessDay Then Workdays -= If(EndDate < StartDate, -1, 1)

            Return Workdays

        End Function

        ''' <summary>
        ''' Maps a serial to 1 through 7 so that the same weekday gets the same number in either
        ''' date system. The 1900 branch turns remainder 0 into 7, while the 1904 branch adds 6 and
        ''' wraps, because 1462 mod 7 = 6. For example, 1904 serial 2 gives 2 + 6 = 8, which wraps
        ''' to 1, matching 1900 serial 1464, whose remainder is 1.
        ''' </summary>
        Private Shared Function sWeekDay(TargetDate As Integer) As Object
            Dim ExcelOptions_IsDate1904 As Boolean = sExcelOptions_IsDate1904()
            Dim ToReturn As Integer = ZERO_INT

            If ExcelOptions_IsDate1904 Then
                ToReturn = sRemainder(TargetDate, 7) + 6
                If ToReturn > 7 Then ToReturn = ToReturn - 7
            Else
                ToReturn = sRemainder(TargetDate, 7)
                If ToReturn = ZERO_INT Then ToReturn = 7
            End If
            Return ToReturn
        End Function


        ''' <summary>
        ''' True when the serial is neither a Saturday nor a Sunday nor in the cached holiday list.
        ''' </summary>
        Public Shared Function sIsBusinessDay(ByVal Day As Integer) As Boolean

            If Not globalVariaveisPersistentesImportadas Then
                Dim _Module As AddinModule = AddinModule.CurrentInstance
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            Dim OneIf1904 As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT
            Dim weekDay As Integer

            If OneIf1904 Then Ref1 = 1462
            Day += Ref1
            ' In the 1900 system serial 1 falls on a Sunday and serial 7 on a Saturday, so
            ' remainder 1 means Sunday and 0 means Saturday; serial 8 gives 1 and is rejected.
            weekDay = sRemainder(Day, 7)

            ' not considered as business days: saturday and sunday
            If weekDay = 0 Or weekDay = 1 Then Return False

            'not considered as business days: target calendar holidays
            Dim FindVarResult As Integer = -1

            If Not IsNothing(TargetCalendarWeekDayHolidays) Then
                ' The lookup uses the shifted Day, matching holidays held as 1900 serials; when
                ' the cache is Nothing, only weekends are excluded.
                FindVarResult = Array.IndexOf(TargetCalendarWeekDayHolidays, Day)
            End If

            If FindVarResult <> -1 Then Return False

            Return True

        End Function

        ''' <summary>
        ''' Returns the first NumberOfWorkDays business days on or after StartDate, oldest first, as
        ''' a column unless ByCol is False.
        ''' </summary>
        Public Shared Function sSequenceOfBusinessDaysSince(
                StartDate As Integer,
                NumberOfWorkDays As Integer,
                Optional ByCol As Object = Nothing
            ) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            Dim OneIf1904 As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If OneIf1904 Then Ref1 = 1462

            Dim Target As Integer = StartDate + Ref1
            Dim workDay As Integer = ZERO_INT
            ' Starting one day early lets WORKDAY(..., 1) return StartDate itself when it is a
            ' business day; from a Saturday start, the first result is the next business day.
            workDay = Target - 1

            Dim ToReturn(NumberOfWorkDays - 1, 0) As Object

            For counter1 As Integer = 1 To NumberOfWorkDays

                workDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, workDay, 1, TargetCalendarWeekDayHolidays)
                ' The shifted workDay feeds the next WORKDAY call, and only the stored copy is
                ' shifted back by Ref1.
                ToReturn(counter1 - 1, 0) = workDay - Ref1

            Next


            ' With ByCol missing the result stays a column; only an explicit False sends it
            ' through Transpose.
            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If
            Return ToReturn
        End Function


        ''' <summary>
        ''' Lists every business day from StartDate to EndDate inclusive, in descending order when
        ''' EndDate is earlier.
        ''' </summary>
        Public Shared Function sSequenceOfBusinessDaysBetween(
            StartDate As Integer,
            EndDate As Integer,
            Optional ByCol As Object = Nothing
            ) As Object

            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            Dim OneIf1904 As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If OneIf1904 Then Ref1 = 1462

            Dim StartTarget As Integer = StartDate + Ref1
            Dim EndTarget As Integer = EndDate + Ref1


            'D = EndDate
            'D1 = StartDate
            'D - D1 days are checked   ---> number of work days may vary - dependent on holidays.
            'the first date is an offset, as we count from D1 to D2, and obviously, D1 is before D2.
            'therefore, each subsequent workday is going to be D2.
            'each subsequent workday (current date) can not be > than D.
            'therefore, if we declare the end of D2,
            'and D1 - 1 as currentdate,
            'and D - D1 + 2 + 1 as Counter
            'we can write:
            '--------------
            Dim CurrentDate As Integer = ZERO_INT
            Dim Step1 As Integer = 1

            If EndDate < StartDate Then Step1 = -1
            ' Starting one step before StartTarget lets the first WORKDAY call land on StartDate
            ' when it is a business day, whichever way Step1 points.
            CurrentDate = StartTarget - Step1

            'the Counter variable is used to write the results to the array, For Target Cells From 1 -----> this is just an issue with array boundaries, nothing more.
            Dim Counter As Integer = (EndDate - StartDate) * Step1 + 3
            ' NumberOfResults starts at -1 and rises before each WORKDAY call, so on exit it
            ' equals the number of dates stored before the one that overshot. Take a Monday
            ' StartDate and a Wednesday EndDate with no holidays: Counter is 2 + 3 = 5, and the
            ' calls yield Mon, Tue, Wed and then Thu. Thursday passes EndTarget, which leaves
            ' NumberOfResults at 3 and Thursday in slot 3, where it is dropped.
            Dim NumberOfResults As Integer = -1

            'we dimension an array of Counter cells, even though we are certain we will not use the larger part of it (those cells will be empty)
            ' we will trim that array afterwards, but this reduces the number of xll workbook calls from a maximum of EndDate - StartDate + 3 to our needs
            Dim IntermediateArray(Counter - 1) As Object

            For Target = 1 To Counter
                NumberOfResults += 1
                CurrentDate = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, CurrentDate, Step1, TargetCalendarWeekDayHolidays)
                IntermediateArray(Target - 1) = CurrentDate - Ref1

                'once this cycle reaches here, we need to start gathering dates from Start to End, both included.
                'UNLESS it finds a date in the series > than EndDate (or < than enddate, if start is > than end, so, if the currentdate is between start and end
                'we reach an overflow condition.
                'due to that, we are certain that the next date in the series will be > than EndDate or < than enddate in function of the order of the dates.

                If Step1 = 1 Then
                    ' By this point the overshooting date has already been written, which is why
                    ' the copies below stop at NumberOfResults - 1.
                    If CurrentDate > EndTarget Then
                        Exit For
                    End If
                Else
                    If CurrentDate < EndTarget Then
                        Exit For
                    End If
                End If

            Next

            'so we come to the end of the interesting range, persisting the CurrentDate as a never busines day
            'and if we reach here, we already know the row index of the last valid date.

            Dim ToReturn(,) As Object = Nothing
            ' Unlike the other sequence functions, here any supplied ByCol other than True gives a
            ' single row, while a missing ByCol or True gives a column.
            If Not sIsMissing(ByCol) Then
                If ByCol = True Then

                    ReDim ToReturn(NumberOfResults - 1, ZERO_INT)
                    For Target = 0 To NumberOfResults - 1
                        ToReturn(Target, 0) = IntermediateArray(Target)
                    Next
                Else
                    ReDim ToReturn(ZERO_INT, NumberOfResults - 1)
                    For Target = 0 To NumberOfResults - 1
                        ToReturn(0, Target) = IntermediateArray(Target)
                    Next
                End If
            Else
                ReDim ToReturn(NumberOfResults - 1, ZERO_INT)
                For Target = 0 To NumberOfResults - 1
                    ToReturn(Target, 0) = IntermediateArray(Target)
                Next
            End If

            Return ToReturn

        End Function

        ''' <summary>
        ''' For ReferenceDate's month and each following month, up to NumberOfMonths results,
        ''' returns the first business day of that month.
        ''' </summary>
        Public Shared Function sSequenceOfFirstBusinessDayInMonth(
            ReferenceDate As Integer,
            NumberOfMonths As Integer,
            Optional ByCol As Object = Nothing) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            ' Rejecting counts below one guarantees the result array below has at least one row.
            If NumberOfMonths < 1 Then Return ADXExcelError.xlErrorValue
            Dim DoesINeed1904Adjust As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If DoesINeed1904Adjust Then Ref1 = 1462

            Dim Target As Integer = ReferenceDate + Ref1
            Dim GetWorkDay As Integer = ZERO_INT

            Dim ToReturn(NumberOfMonths - 1, 0) As Object
            For Temp1 = 1 To NumberOfMonths
                ' EOMONTH with offset Temp1 - 2 gives the last day of the month before the target
                ' month (offset -1 for Temp1 = 1), and one WORKDAY step forward gives the target
                ' month's first business day. A month starting on a Saturday yields the following
                ' Monday, or later if that Monday is a holiday.
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Eomonth, Target, -2 + Temp1)
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, GetWorkDay, 1, TargetCalendarWeekDayHolidays)
                ToReturn(Temp1 - 1, ZERO_INT) = GetWorkDay - Ref1
            Next

            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If

            Return ToReturn
        End Function


        ''' <summary>
        ''' For each month from ReferenceDate's month on, returns the first business day falling on
        ''' or after day DayNOfTheMonth.
        ''' </summary>
        Public Shared Function sSequenceOfFirstBusinessDayOnOrAfterDayN(
                                                                ReferenceDate As Integer,
                                                                NumberOfMonths As Integer,
                                                                DayNOfTheMonth As Integer,
            Optional ByCol As Object = Nothing) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            If NumberOfMonths < 1 Then Return ADXExcelError.xlErrorValue
            Dim DoesINeed1904Adjust As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If DoesINeed1904Adjust Then Ref1 = 1462

            Dim Target As Integer = ReferenceDate + Ref1
            Dim GetWorkDay As Integer = ZERO_INT

            Dim ToReturn(NumberOfMonths - 1, 0) As Object
            For Temp1 = 1 To NumberOfMonths
                ' The previous month's last day plus DayNOfTheMonth - 1 is day N - 1, so one
                ' WORKDAY step forward lands on day N when it is a business day and otherwise on
                ' the next one. With N = 10 and day 10 a Sunday, day 9 steps to Monday the 11th,
                ' and an N beyond the month's length runs into the next month.
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Eomonth, Target, -2 + Temp1) + DayNOfTheMonth - 1
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, GetWorkDay, 1, TargetCalendarWeekDayHolidays)
                ToReturn(Temp1 - 1, ZERO_INT) = GetWorkDay - Ref1
            Next

            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If

            Return ToReturn

        End Function

        ''' <summary>
        ''' For each month from ReferenceDate's month on, returns the latest business day falling on
        ''' or before day DayNOfTheMonth.
        ''' </summary>
        Public Shared Function sSequenceOfFirstBusinessDayOnOrBeforeDayN(ReferenceDate As Integer,
                                                                NumberOfMonths As Integer,
                                                                DayNOfTheMonth As Integer,
            Optional ByCol As Object = Nothing) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            If NumberOfMonths < 1 Then Return ADXExcelError.xlErrorValue
            Dim DoesINeed1904Adjust As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If DoesINeed1904Adjust Then Ref1 = 1462

            Dim Target As Integer = ReferenceDate + Ref1
            Dim GetWorkDay As Integer = ZERO_INT

            Dim ToReturn(NumberOfMonths - 1, 0) As Object
            For Temp1 = 1 To NumberOfMonths
                ' The previous month's last day plus DayNOfTheMonth + 1 is day N + 1, and one
                ' WORKDAY step back returns day N when it is a business day, otherwise the nearest
                ' earlier one, which can fall in the previous month for small N. With N = 15 and
                ' day 15 a Saturday, the result is Friday the 14th.
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Eomonth, Target, -2 + Temp1) + DayNOfTheMonth + 1
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, GetWorkDay, -1, TargetCalendarWeekDayHolidays)
                ToReturn(Temp1 - 1, ZERO_INT) = GetWorkDay - Ref1
            Next

            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If

            Return ToReturn

        End Function

        Public Shared Function sSequenceOfFirstBusinessDayInQuarter(
            ReferenceDate As Integer,
                NumberOfQuarters As Integer,
            Optional ByCol As Object = Nothing) As Object

            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            If NumberOfQuarters < 1 Then Return ADXExcelError.xlErrorValue
            Dim DoesINeed1904Adjust As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If DoesINeed1904Adjust Then Ref1 = 1462

            Dim Target As Integer = ReferenceDate + Ref1
            Dim GetWorkDay As Integer = ZERO_INT

            Dim ToReturn(NumberOfQuarters - 1, 0) As Object
            For Temp1 = 1 To NumberOfQuarters
                ' Offsets 3 * Temp1 - 4 run -1, 2, 5, and so on, so results fall in
                ' ReferenceDate's own month and every third month after it, with no alignment to
                ' calendar quarters.
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Eomonth, Target, -4 + Temp1 * 3)
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, GetWorkDay, 1, TargetCalendarWeekDayHolidays)
                ToReturn(Temp1 - 1, ZERO_INT) = GetWorkDay - Ref1
            Next

            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If

            Return ToReturn

        End Function

        Public Shared Function sSequenceOfFirstBusinessDayInYear(
            ReferenceDate As Integer,
                NumberOfYears As Integer,
            Optional ByCol As Object = Nothing) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            If NumberOfYears < 1 Then Return ADXExcelError.xlErrorValue
            Dim DoesINeed1904Adjust As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If DoesINeed1904Adjust Then Ref1 = 1462

            Dim Target As Integer = ReferenceDate + Ref1
            Dim GetWorkDay As Integer = ZERO_INT

            Dim ToReturn(NumberOfYears - 1, 0) As Object
            For Temp1 = 1 To NumberOfYears
                ' Offsets -13 + 12 * Temp1 run -1, 11, 23, and so on, giving the first business
                ' day of ReferenceDate's month and of the same month in each following year.
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Eomonth, Target, -13 + Temp1 * 12)
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, GetWorkDay, 1, TargetCalendarWeekDayHolidays)
                ToReturn(Temp1 - 1, ZERO_INT) = GetWorkDay - Ref1
            Next

            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If

            Return ToReturn

        End Function

        Public Shared Function sSequenceOfLastBusinessDayInMonth(
            ReferenceDate As Integer,
                    NumberOfMonths As Integer,
                    Optional ByCol As Object = Nothing) As Object
            Dim _Module As AddinModule = AddinModule.CurrentInstance
            If Not globalVariaveisPersistentesImportadas Then
                _Module.cCarregaVariaveisPersistentes()
                TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, ZERO_INT, 100000)
            End If

            If NumberOfMonths < 1 Then Return ADXExcelError.xlErrorValue
            Dim DoesINeed1904Adjust As Boolean = sExcelOptions_IsDate1904()
            Dim Ref1 As Integer = ZERO_INT

            If DoesINeed1904Adjust Then Ref1 = 1462

            Dim Target As Integer = ReferenceDate + Ref1
            Dim GetWorkDay As Integer = ZERO_INT

            Dim ToReturn(NumberOfMonths - 1, 0) As Object
            For Temp1 = 1 To NumberOfMonths
                ' EOMONTH with offset Temp1 - 1 is the end of the target month itself, and adding
                ' one gives the first day of the next month. One WORKDAY step back then returns
                ' the target month's last business day, for example the Friday before when the
                ' month ends on a weekend.
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Eomonth, Target, -1 + Temp1) + 1
                GetWorkDay = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Workday, GetWorkDay, -1, TargetCalendarWeekDayHolidays)
                ToReturn(Temp1 - 1, ZERO_INT) = GetWorkDay - Ref1
            Next

            If Not sIsMissing(ByCol) Then
                If ByCol = False Then ToReturn = Transpose(ToReturn)
            End If

            Return ToReturn

        End Function

#End Region


    End Class
End Class
