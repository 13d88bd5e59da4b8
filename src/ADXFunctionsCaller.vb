' Provides Excel worksheet functions for an Add-in Express XLL module: date sequences and shifts
' that land on business days, and evaluators for several utility-of-wealth functions. Each date
' function first loads the persistent variables and the holiday list into the shared
' TargetCalendarWeekDayHolidays when globalVariaveisPersistentesImportadas is not set. It then
' passes serial dates through Excel's EOMONTH, EDATE and WORKDAY via
' _Module.CallWorksheetFunction, adding the 1904 offset on the way in and removing it on the way
' out. Each utility function reads a mode string to return the utility of wealth, the utility gain
' of a return measured from wealth 1, or a 7×2 report of labels and derivative values.
Imports System
Imports System.Runtime.InteropServices
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports SAFE.Cel
Imports SAFE.SAFEGeneralGlobals
Imports SAFE.SAFEEquityDerivativesGlobals
Imports SAFE.SAFEInterestRateGlobals
Imports SAFE.SAFEFinanceGlobals
Imports SAFE.SAFEMathGlobals
Imports SAFE.SAFEFixedIncomeSecurityGlobals
Imports SAFE.SAFECreditGlobals
Imports SAFE.SAFEOptionsGlobals
Imports SAFE.SAFECommoditiesGlobals

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

Partial Friend Class XLLContainer

    ''' <summary>
    ''' Returns a NumberOfQuarters×1 array of serial dates, one per quarter starting at
    ''' ReferenceDate, each moved back to the nearest business day. Fewer than one quarter gives
    ''' #VALUE!.
    ''' </summary>
    Public Shared Function sSequenceOfLastBusinessDayInQuarter(ByVal ReferenceDate As Integer, _
                                                               ByVal NumberOfQuarters As Integer, _
                                                               Optional ByVal ByCol As Object = 8348712389471288784L) As Object

        ' The holiday list is read for the persistent calendar name with the bounds 0 and 100000
        ' and is kept in the shared TargetCalendarWeekDayHolidays, so later calls and the other
        ' date functions reuse it.
        If Not globalVariaveisPersistentesImportadas Then
            Dim addinInstance As AddinModule = AddinModule.CurrentInstance
            addinInstance.cCarregaVariaveisPersistentes()
            TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, 0, 100000)
        End If


        Dim i As Integer
        Dim ExcelDiff As Integer
        Dim Has1904Base As Boolean

        Dim ResultArray(,) As Object

        Dim ExcelOffset, counter, DtValue, ExcelRef As Integer

        ' Rejecting counts below 1 before the ReDim keeps the upper bound NumberOfQuarters - 1
        ' from going negative.
        If NumberOfQuarters < 1 Then
            Return AddinExpress.MSO.ADXExcelError.ExcelError_xlErrValue
        End If


        Has1904Base = sExcelOptions_IsDate1904()
        ExcelDiff = 0
        ' 1462 days is the gap between the 1900 and 1904 date systems. The same ExcelDiff is taken
        ' off each result, so the output is on the same basis as ReferenceDate.
        If Has1904Base Then ExcelDiff = 1462 'If has to wok with Excel dates, then scope with excel's date value

        ExcelOffset = ReferenceDate + ExcelDiff
        counter = 0
        ' The array has a single column, one row per quarter, and is filled in row order.
        ReDim ResultArray(0 To NumberOfQuarters - 1, 0)

        For i = 1 To NumberOfQuarters

            ' The month offset is 3 * (i - 1), always counted from ReferenceDate rather than from
            ' the previous result, so the first element comes from the reference date itself and
            ' the fourth is nine months on.
            ' A reference date at a month end keeps each later date at its own month end.
            If _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_EOMONTH, ExcelOffset, 0) = ExcelOffset Then
                ' Example: a reference on the last day of a 28-day month with offset 3 goes
                ' through EOMONTH to the last day of the target month. EDATE would have kept day
                ' 28.
                ExcelRef = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_EOMONTH, ExcelOffset, (-3 + (i * 3))) + 1
            Else
                ' EDATE keeps the day of month and moves to the target month's last day when that
                ' day does not exist there.
                ExcelRef = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_EDATE, ExcelOffset, (-3 + (i * 3))) + 1
            End If

            ' Stepping one day forward and then back one business day gives the shifted date itself
            ' when it is a business day, or the nearest earlier one. Without the +1 the result
            ' would always move back a day. Weekends and the dates in
            ' TargetCalendarWeekDayHolidays are skipped.
            DtValue = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_WORKDAY, ExcelRef, -1, TargetCalendarWeekDayHolidays)

            ' Each element is stored as a boxed Integer after the offset is taken back out.
            ResultArray(i - 1, 0) = DtValue - ExcelDiff ' If the original dates was in Excel format, the result array shall also be in Excel date basis
        Next

        ' ByCol defaults to a Long marker value. Only when sIsMissing reports it as supplied and
        ' it equals False is the column passed through Transpose. Otherwise the single-column
        ' array is returned as built.
        If Not sIsMissing(ByCol) Then
            If ByCol = False Then
                ResultArray = Transpose(ResultArray)
            End If
        End If

        Return ResultArray


    End Function


    ''' <summary>
    ''' Same shape as the quarterly function but steps 12 months at a time. It always uses EDATE,
    ''' with no month-end branch, so the day of month of ReferenceDate is kept wherever the target
    ''' month has it.
    ''' </summary>
    Public Shared Function sSequenceOfLastBusinessDayInYear(ByVal ReferenceDate As Integer, _
                                                            ByVal NumberOfYears As Integer, _
                                                            Optional ByVal ByCol As Object = 8348712389471288784L) As Object

        If Not globalVariaveisPersistentesImportadas Then
            Dim addinInstance As AddinModule = AddinModule.CurrentInstance
            addinInstance.cCarregaVariaveisPersistentes()
            TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, 0, 100000)
        End If


        Dim i As Integer
        Dim ExcelDiff As Integer
        Dim Has1904Base As Boolean

        Dim ResultArray(,) As Object

        Dim ExcelOffset, counter, DtValue, ExcelRef As Integer

        ' Fewer than one year gives #VALUE! before the array is sized.
        If NumberOfYears < 1 Then
            Return AddinExpress.MSO.ADXExcelError.ExcelError_xlErrValue
        End If


        Has1904Base = sExcelOptions_IsDate1904()
        ExcelDiff = 0
        ' Shifted by the 1904 offset here and unshifted on each stored result, as in the quarterly
        ' function.
        If Has1904Base Then ExcelDiff = 1462 'If has to wok with Excel dates, then scope with excel's date value

        ExcelOffset = ReferenceDate + ExcelDiff
        counter = 0
        ReDim ResultArray(0 To NumberOfYears - 1, 0)

        For i = 1 To NumberOfYears

            ' The offset is 12 × (i - 1) months from ReferenceDate, so the first element comes
            ' from the reference date itself. The +1 makes the following WORKDAY call include the
            ' shifted date.
            ExcelRef = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_EDATE, ExcelOffset, (-12 + (i * 12))) + 1

            ' Example: if the shifted date is serial 500 and is a business day, ExcelRef is 501
            ' and WORKDAY(501, -1) returns 500. If 500 is a Saturday, the result is the Friday
            ' before it, unless that day is in the holiday list.
            DtValue = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_WORKDAY, ExcelRef, -1, TargetCalendarWeekDayHolidays)

            ResultArray(i - 1, 0) = DtValue - ExcelDiff ' If the original dates was in Excel format, the result array shall also be in Excel date basis
        Next

        ' Output orientation follows the same ByCol rule as the quarterly function.
        If Not sIsMissing(ByCol) Then
            If ByCol = False Then
                ResultArray = Transpose(ResultArray)
            End If
        End If

        Return ResultArray


    End Function


    ''' <summary>
    ''' Moves StartDate by NumberOfBusinessDays business days, skipping weekends and the listed
    ''' holidays. A negative count moves backwards.
    ''' </summary>
    Public Shared Function sBusinessDaysAfter(ByVal StartDate As Integer, _
                                              ByVal NumberOfBusinessDays As Integer) As Object

        If Not globalVariaveisPersistentesImportadas Then
            Dim addinInstance As AddinModule = AddinModule.CurrentInstance
            addinInstance.cCarregaVariaveisPersistentes()
            ' Same lazy load of the persistent variables and holiday list as the sequence
            ' functions, so this can be the first function called.
            TargetCalendarWeekDayHolidays = sCalendarWeekdayHolidays(globalFinancePersistentCalendarName, 0, 100000)
        End If


        Dim ExcelDiff As Integer
        Dim Has1904Base As Boolean
        Dim ExcelOffset, BusinessDates As Integer


        Has1904Base = sExcelOptions_IsDate1904()
        ExcelDiff = 0
        ' The 1904 offset is applied here and removed after WORKDAY.
        If Has1904Base Then ExcelDiff = 1462 'If has to wok with Excel dates, then scope with excel's date value

        ExcelOffset = StartDate + ExcelDiff


        ' With a count of 0, WORKDAY returns the start date itself, even when that date is not a
        ' business day.
        BusinessDates = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.ExcelWorksheetFunction_WORKDAY, ExcelOffset, NumberOfBusinessDays, TargetCalendarWeekDayHolidays)

        ' Taking ExcelDiff back off returns the result on the caller's date basis.
        BusinessDates = BusinessDates - ExcelDiff


        Return BusinessDates

    End Function
    ''' <summary>
    ''' Exponential utility u(W) = -exp(-aW). Lowercased mode strings are matched: "wealth",
    ''' "return" or "wealthfullreport". Any other string skips every branch that sets u and returns
    ''' 0.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_Exponential(ByVal WealthOrReturnValue As Double, _
                                                               ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                               ByVal a As Double) As Object

        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0


        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            ' This block runs for both "wealth" and "wealthfullreport", so the report reuses u
            ' computed here. In "return" mode W and u stay 0.
            W = WealthOrReturnValue
            u = -Math.Exp(-a * W)
        End If

        ' Return mode gives u(1 + r) - u(1), which is 0 at r = 0. Example: a = 1, r = 0.1 gives
        ' -exp(-1.1) + exp(-1) ≈ 0.0350.
        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            resultado = -Math.Exp(-(r + 1) * a) + Math.Exp(-a)
            Return resultado

        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            ' Rows hold u, u', u'', absolute risk aversion -u''/u', its derivative, relative risk
            ' aversion W·ARA, and its derivative. Column 0 holds the label and column 1 the value.
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            resultado(1, 1) = a * Math.Exp(-a * W)

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = -(a ^ 2) * Math.Exp(-a * W)

            resultado(3, 0) = "ARA(W)="
            ' For this form ARA is the constant a, so ARA' is 0 and RRA' equals a.
            resultado(3, 1) = a

            resultado(4, 0) = "ARA'(W)="
            resultado(4, 1) = 0

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = a * W

            resultado(6, 0) = "RRA'(W)="
            resultado(6, 1) = a

            Return resultado
        Else

            ' Reached by "wealth" and by any unrecognised mode, which still holds 0.
            Return u
        End If

    End Function


    ''' <summary>
    ''' Power utility u(W) = W^(1-a)/(1-a), written as -W^(1-a)/(a-1). Mode handling is the same as
    ''' for the exponential function.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_Power(ByVal WealthOrReturnValue As Double, _
                                                            ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                            ByVal a As Double) As Object

        'Initializing the variables
        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0


        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            W = WealthOrReturnValue
            ' In VB, ^ binds tighter than unary minus, so this negates W^(1-a). With a = 1 the
            ' divisor is 0, and Double arithmetic gives infinity or NaN instead of throwing.
            u = -W ^ (-a + 1) / (a - 1)
        End If

        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            ' Return mode gives u(1 + r) - u(1). Example: a = 2, r = 0.1 gives -1/1.1 + 1 ≈
            ' 0.0909.
            resultado = -(r + 1) ^ (-a + 1) / (a - 1) + 1 / (a - 1)
            Return resultado
        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            resultado(1, 1) = W ^ -a

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = -a * W ^ (-a - 1)

            resultado(3, 0) = "ARA(W)="
            ' ARA = a/W and RRA is the constant a, so RRA' is 0. W = 0 makes the W-divided rows
            ' infinite or NaN.
            resultado(3, 1) = a / W

            resultado(4, 0) = "ARA'(W)="
            resultado(4, 1) = -a / W ^ 2

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = a

            resultado(6, 0) = "RRA'(W)="
            resultado(6, 1) = 0

            Return resultado
        Else
            Return u
        End If

    End Function


    ''' <summary>
    ''' Log utility shifted by a: u(W) = ln(a + W). Mode handling is the same as for the other
    ''' utility functions.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_GeneralizedLog(ByVal WealthOrReturnValue As Double, _
                                                               ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                               ByVal a As Double) As Object

        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0


        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            W = WealthOrReturnValue
            ' Math.Log returns NaN for a + W < 0 and negative infinity at 0, and those values pass
            ' straight to the cell.
            u = Math.Log(a + W)
        End If

        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            ' Return mode gives ln(1 + r + a) - ln(1 + a), which equals u(1 + r) - u(1).
            resultado = Math.Log(r + a + 1) - Math.Log(a + 1)
            Return resultado
        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            resultado(1, 1) = 1 / (a + W)

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = -1 / (a + W) ^ 2

            resultado(3, 0) = "ARA(W)="
            ' For this form ARA equals u', and ARA' equals u''.
            resultado(3, 1) = 1 / (a + W)

            resultado(4, 0) = "ARA'(W)="
            resultado(4, 1) = -1 / (a + W) ^ 2

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = W / (a + W)

            resultado(6, 0) = "RRA'(W)="
            ' Written as 1/(a+W) - W/(a+W)^2, which simplifies to a/(a+W)^2.
            resultado(6, 1) = 1 / (a + W) - W / (a + W) ^ 2

            Return resultado
        Else

            Return u
        End If

    End Function

    ''' <summary>
    ''' Quadratic utility u(W) = aW² + bW + c, with mode handling as in the other utility functions.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_Quadratic(ByVal WealthOrReturnValue As Double, _
                                                               ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                               ByVal a As Double, ByVal b As Double, ByVal c As Double) As Object
        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0


        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            W = WealthOrReturnValue
            u = a * (W ^ 2) + b * W + c
        End If


        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            ' The constant c cancels in u(1 + r) - u(1). Example: a = -1, b = 4, r = 0.5 gives
            ' -2.25 + 6 + 1 - 4 = 0.75.
            resultado = (r + 1) ^ 2 * a + (r + 1) * b - a - b
            Return resultado
        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            resultado(1, 1) = 2 * a * W + b

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = 2 * a

            resultado(3, 0) = "ARA(W)="
            ' The rows from ARA onward divide by u' = 2aW + b, so they become infinite or NaN at W
            ' = -b/(2a).
            resultado(3, 1) = -2 * a / (2 * a * W + b)

            resultado(4, 0) = "ARA'(W)="
            resultado(4, 1) = (4 * a ^ 2) / (2 * a * W + b) ^ 2

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = -2 * a * W / (2 * a * W + b)

            resultado(6, 0) = "RRA'(W)="
            ' Computed as W·ARA' + ARA, the product rule applied to RRA = W·ARA.
            resultado(6, 1) = (4 * a ^ 2 * W) / (2 * a * W + b) ^ 2 - 2 * a / (2 * a * W + b)

            Return resultado
        Else
            Return u
        End If

    End Function

    ''' <summary>
    ''' Sum of two exponentials: u(W) = a·e^(bW) + c·e^(dW), with mode handling as in the other
    ''' utility functions.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_DoubleExponential(ByVal WealthOrReturnValue As Double, _
                                                               ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                               ByVal a As Double, ByVal b As Double, ByVal c As Double, ByVal d As Double) As Object

        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0


        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            W = WealthOrReturnValue
            u = (a * Math.Exp(b * W)) + c * Math.Exp(d * W)
        End If


        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            ' Subtracting the values at wealth 1 makes the return-mode result 0 at r = 0.
            resultado = (a * Math.Exp((r + 1) * b)) + (c * Math.Exp((r + 1) * d)) - (a * Math.Exp(b)) - (c * Math.Exp(d))
            Return resultado

        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            resultado(1, 1) = a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W)

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = a * b ^ 2 * Math.Exp(b * W) + c * d ^ 2 * Math.Exp(d * W)

            resultado(3, 0) = "ARA(W)="
            ' ARA = -u''/u', with u' = ab·e^(bW) + cd·e^(dW) as the denominator.
            resultado(3, 1) = -(a * b ^ 2 * Math.Exp(b * W) + c * d ^ 2 * Math.Exp(d * W)) / (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W))

            resultado(4, 0) = "ARA'(W)="
            ' ARA' = (u''/u')² - u'''/u', where u''' = ab³·e^(bW) + cd³·e^(dW).
            resultado(4, 1) = (a * b ^ 2 * Math.Exp(b * W) + c * d ^ 2 * Math.Exp(d * W)) ^ 2 / _
                              (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W)) ^ 2 - _
                                (a * b ^ 3 * Math.Exp(b * W) + c * d ^ 3 * Math.Exp(d * W)) / _
                                 (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W))

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = -(a * b ^ 2 * Math.Exp(b * W) + c * d ^ 2 * Math.Exp(d * W)) * W / (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W))

            resultado(6, 0) = "RRA'(W)="
            ' RRA' = W·ARA' + ARA. The last subtracted term, -u''/u', is ARA.
            resultado(6, 1) = (a * b ^ 2 * Math.Exp(b * W) + c * d ^ 2 * Math.Exp(d * W)) ^ 2 * W / (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W)) ^ 2 - _
                             (a * b ^ 3 * Math.Exp(b * W) + c * d ^ 3 * Math.Exp(d * W)) * W / (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W)) - _
                             (a * b ^ 2 * Math.Exp(b * W) + c * d ^ 2 * Math.Exp(d * W)) / (a * b * Math.Exp(b * W) + c * d * Math.Exp(d * W))


            Return resultado
        Else

            Return u
        End If

    End Function

    ''' <summary>
    ''' Linear times exponential: u(W) = (aW + b)·e^(cW), with mode handling as in the other utility
    ''' functions.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_LinearTimesExponential(ByVal WealthOrReturnValue As Double, _
                                                           ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                           ByVal a As Double, ByVal b As Double, ByVal c As Double) As Object
        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0


        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            W = WealthOrReturnValue
            u = (a * W + b) * Math.Exp(c * W)
        End If

        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            ' Return mode gives u(1 + r) - u(1). The subtracted (a + b)·e^c is u at wealth 1.
            resultado = ((r + 1) * a + b) * Math.Exp((r + 1) * c) - (a + b) * Math.Exp(c)
            Return resultado
        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            ' u' comes from the product rule: (aW + b)c·e^(cW) + a·e^(cW).
            resultado(1, 1) = (a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W))

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = (a * W + b) * c ^ 2 * Math.Exp(c * W) + 2 * a * c * Math.Exp(c * W)

            resultado(3, 0) = "ARA(W)="
            resultado(3, 1) = -((a * W + b) * c ^ 2 * Math.Exp(c * W) + 2 * a * c * Math.Exp(c * W)) / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W)))

            resultado(4, 0) = "ARA'(W)="
            ' The third derivative (aW + b)c³·e^(cW) + 3ac²·e^(cW) feeds ARA' = (u''/u')² -
            ' u'''/u'.
            resultado(4, 1) = ((a * W + b) * c ^ 2 * Math.Exp(c * W) + 2 * a * c * Math.Exp(c * W)) ^ 2 / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W))) ^ 2 - _
                             ((a * W + b) * c ^ 3 * Math.Exp(c * W) + 3 * a * c ^ 2 * Math.Exp(c * W)) / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W)))

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = -((a * W + b) * c ^ 2 * Math.Exp(c * W) + 2 * a * c * Math.Exp(c * W)) * W / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W)))

            resultado(6, 0) = "RRA'(W)="
            ' RRA' is expanded as W(u''/u')² - W·u'''/u' - u''/u', the derivative of W·ARA.
            resultado(6, 1) = ((a * W + b) * c ^ 2 * Math.Exp(c * W) + 2 * a * c * Math.Exp(c * W)) ^ 2 * W / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W))) ^ 2 - _
                             ((a * W + b) * c ^ 3 * Math.Exp(c * W) + 3 * a * c ^ 2 * Math.Exp(c * W)) * W / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W))) - _
                             ((a * W + b) * c ^ 2 * Math.Exp(c * W) + 2 * a * c * Math.Exp(c * W)) / _
                             ((a * W + b) * c * Math.Exp(c * W) + (a * Math.Exp(c * W)))

            Return resultado
        Else
            Return u
        End If

    End Function
    ''' <summary>
    ''' Exponential plus power term: u(W) = -a·e^(-bW) - 1/W, with mode handling as in the other
    ''' utility functions.
    ''' </summary>
    Public Shared Function sPortfolio_UtilityFunction_MixedPowerAndExponential(ByVal WealthOrReturnValue As Double, _
                                                               ByVal WealthOrReturnOrWealthFullReportString As String, _
                                                               ByVal a As Double, ByVal b As Double) As Object

        Dim W, r, u As Double
        W = 0
        r = 0
        u = 0

        'Wealth * Return * Wealthfullreport

        If LCase(WealthOrReturnOrWealthFullReportString) = "wealth" Or LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then
            W = WealthOrReturnValue
            ' W = 0 makes 1/W infinite, and the report rows that divide by powers of W carry that
            ' through.
            u = -a * Math.Exp(-b * W) - 1 / W
        End If


        If LCase(WealthOrReturnOrWealthFullReportString) = "return" Then
            r = WealthOrReturnValue
            Dim resultado As Double
            ' Return mode expands u(1 + r) - u(1): the terms a·e^(-b) and +1 are -u(1).
            resultado = -a * Math.Exp(-(r + 1) * b) + a * Math.Exp(-b) - 1 / (r + 1) + 1
            Return resultado

        ElseIf LCase(WealthOrReturnOrWealthFullReportString) = "wealthfullreport" Then 'Teste para retornar o "full report"
            Dim resultado(0 To 6, 0 To 1) As Object
            resultado(0, 0) = "u(W)="
            resultado(0, 1) = u

            resultado(1, 0) = "u'(W)="
            resultado(1, 1) = a * b * Math.Exp(-b * W) + 1 / (W ^ 2)

            resultado(2, 0) = "u''(W)="
            resultado(2, 1) = -a * b ^ 2 * Math.Exp(-b * W) - 2 / (W ^ 3)

            resultado(3, 0) = "ARA(W)="
            ' -u''/u' with both signs folded in, so the numerator is written as a positive sum.
            resultado(3, 1) = (a * b ^ 2 * Math.Exp(-b * W) + 2 / (W ^ 3)) / (a * b * Math.Exp(-b * W) + 1 / (W ^ 2))

            resultado(4, 0) = "ARA'(W)="
            ' Uses u''' = ab³·e^(-bW) + 6/W⁴ in ARA' = (u''/u')² - u'''/u'.
            resultado(4, 1) = (a * b ^ 2 * Math.Exp(-b * W) + 2 / W ^ 3) ^ 2 / (a * b * Math.Exp(-b * W) + 1 / W ^ 2) ^ 2 _
                            - (a * b ^ 3 * Math.Exp(-b * W) + 6 / W ^ 4) / (a * b * Math.Exp(-b * W) + 1 / W ^ 2)

            resultado(5, 0) = "RRA(W)="
            resultado(5, 1) = (a * b ^ 2 * Math.Exp(-b * W) + 2 / W ^ 3) * W / (a * b * Math.Exp(-b * W) + 1 / W ^ 2)

            resultado(6, 0) = "RRA'(W)="
            ' RRA' = W·ARA' + ARA. The final added term is ARA itself.
            resultado(6, 1) = (a * b ^ 2 * Math.Exp(-b * W) + 2 / W ^ 3) ^ 2 * W / (a * b * Math.Exp(-b * W) + 1 / W ^ 2) ^ 2 _
                             - (a * b ^ 3 * Math.Exp(-b * W) + 6 / W ^ 4) * W / (a * b * Math.Exp(-b * W) + 1 / W ^ 2) _
                             + (a * b ^ 2 * Math.Exp(-b * W) + 2 / (W ^ 3)) / (a * b * Math.Exp(-b * W) + 1 / (W ^ 2))


            Return resultado
        Else

            ' Reached by "wealth" and by any unrecognised mode, which still holds 0.
            Return u
        End If


    End Function

End Class
End Class
