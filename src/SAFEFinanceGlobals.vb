''' <summary>
''' Shared state of the finance functions: the persistent calendar and its holidays, used by the
''' business-day functions (WORKDAY).
''' </summary>
Public Module SAFEFinanceGlobals

    Public Const ZERO_INT As Integer = 0

    Public globalFinancePersistentCalendarName As String = Nothing
    Public TargetCalendarWeekDayHolidays As Object() = Nothing

End Module
