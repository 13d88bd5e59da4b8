Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports ADXAddinModule
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports Microsoft.Office.Core
Imports System.Math
Imports Microsoft.Office.Interop
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

#Region "New Functions"

        Public Shared Function sCounter(
       Optional ByVal CounterNumber As Object = 8348712389471288784L,
       Optional ByVal CounterInicialValue As Object = 8348712389471288784L,
       Optional ByVal LoopCounterAfterNumber As Object = 8348712389471288784L,
       Optional ByVal Increment As Object = 8348712389471288784L
       ) As Double

            ' Ver 1.
            ' * Add up to 100 counters.
            ' * Each counter can repeat an inicial value up to the specified number of loops.
            ' * CounterNumber:  Number (1,2,3...) of the Counter. Must be the same in all cells that use a particular counter. Maximum 100.
            ' * CounterInicialValue:  Number Optional, 1 by default. Can not be negative.
            ' * LoopCounterAfterNumber:  Until this number the initial value will be the one set.  Optional, Max value 9999999999999 by default. Can not be negative.
            ' * Increment: Number. Optional, 1 by default. Can not be negative or zero.

            '
            '   Example:
            '
            '           Counter in cell A1 of fresh new Excel book, and copied down:  =sCounter(10,4,0,2)
            '           Counter in cell A1 of fresh new Excel book, and copied down:  =sCounter(10,4,4,2)

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim i As Double, x As Double, y As Double

            If sIsMissing(CounterNumber) Then CounterNumber = 1
            If sIsMissing(CounterInicialValue) Then CounterInicialValue = 1
            If sIsMissing(LoopCounterAfterNumber) Then LoopCounterAfterNumber = 9999999999999
            If sIsMissing(Increment) Then Increment = 1

            ' Counter 1 uses slot 0. All cells with the same CounterNumber share one slot, and the
            ' volatile call above advances it on every recalculation, not only when an argument
            ' changes.
            i = CounterNumber - 1
            x = CounterInicialValue
            y = LoopCounterAfterNumber


            ' A slot holding zero counts as unused, so it is seeded one Increment below the
            ' initial value and the next step brings it to the initial value. A counter that later
            ' lands on zero is seeded again. With an initial value of zero no seeding happens and
            ' the first result equals Increment.
            If x > 0 And counterX(i) = 0 Then
                counterX(i) = x - Increment
            End If

            counterX(i) = counterX(i) + Increment

            ' Wrap-around needs an exact match with y + Increment. Example: sCounter(1,1,3,1)
            ' returns 1,2,3,1,2,3... With sCounter(10,4,0,2) the values 4,6,8... never equal 2, so
            ' that counter never wraps.
            If counterX(i) = y + Increment Then
                counterX(i) = x
            End If

            sCounter = counterX(i)

        End Function

        Public Shared Function sLag(
          ByVal Target As Object,
          Optional ByVal LagNumber As Object = 8348712389471288784L
          ) As Object

            ' Ver 1.
            ' No memo in excel file, returns previous or target value.  No optimization. That is, the sLag function in the cell itself must be the one evaluated.  If a particular cell and not the Lag itself is evaluated, for example when an argument changes in sCalculation for the defined dependencies, it will assign the passed argument value to the Lag buffer thus overwriting the time series in memory.

            '
            '   Several independent Lags:  The function allows for the independent lag time series: Lag(x) of c Lag(z) When the workspace is updated or a formula is evaluated, the function g(x) is first evaluated and assigned to Lag(x) buffer and then evaluated z(g(x)) and assigned to Lag(z) buffer, etc.
            '

            Dim x As Object

            If sIsMissing(LagNumber) Then LagNumber = 1

            x = Nothing

            ' LagNumber 1 uses slot 0. Each lag number owns one slot, shared by every cell that
            ' passes it.
            LagNumber = LagNumber - 1

            ' The slot is read before it is overwritten, so the cell gets the value stored by the
            ' previous evaluation. On the first evaluation it gets whatever the slot held before.
            x = laggedX(LagNumber)

            laggedX(LagNumber) = Target

            sLag = x

        End Function

#End Region

#Region "Actuarial functions"

        Public Shared Function sActuarialTablesList() As Object

            ' Connects to database, executes query, returns 2 dim vector containing table values

            ' NOTE:
            ' NOTE:  In this datatable "DataRow" refers to a line or ROW in a table and DataColumn refers to the Fields (column definition) in the table
            ' NOTE:


            Dim sSQL As String
            Dim rs As SqlDataAdapter
            Dim cn As SqlConnection
            Dim ds As DataSet

            Dim dTable As DataTable = Nothing

            rs = Nothing
            cn = Nothing
            ds = Nothing

            sActuarialTablesList = Nothing

            Dim oData As Object(,) = Nothing
            Dim oRow As DataRow = Nothing
            Dim iCol As Integer = 0
            Dim iRow As Integer = 0

            Dim cnString As String

            cnString = My.Settings.SAFEdbConnectionString

            sSQL = "Select * from ActuarialTableNames"

            Try


                ' There could be data retrieval issues

                cn = New SqlConnection(cnString)

                ds = New DataSet

                rs = New SqlDataAdapter(sSQL, cnString)

                rs.Fill(ds, "ActuarialTableNames")

                dTable = ds.Tables("ActuarialTableNames")

                Dim iNRows As Integer = dTable.Rows.Count - 1
                Dim iNCols As Integer = dTable.Columns.Count - 1

                ReDim oData(iNRows, iNCols)

                ' With no rows the array has upper bound -1 and is returned empty. If the query
                ' fails, the error is passed on to the caller.
                If dTable.Rows.Count > 0 Then

                    For iRow = 0 To iNRows

                        oRow = dTable.Rows(iRow)

                        For iCol = 0 To iNCols

                            ' Callers read column 0 as the table number and column 1 as the table
                            ' name.
                            oData(iRow, iCol) = oRow.Item(iCol)

                        Next iCol

                    Next iRow

                End If

            Catch ex As System.Exception
                Throw

            Finally

                ' Close connection to data source.
                cn.Close()

            End Try

            ' Returns 2 dimensional array
            sActuarialTablesList = oData

        End Function

        ''' <summary>
        ''' The buffer has 20 slots, 0 to 19. Slot 0 is returned when the first and last indicators
        ''' are equal, or when no indicator is lower than the one before it. Otherwise the first
        ''' slot whose indicator drops below its predecessor is returned.
        ''' </summary>
        Private Shared Function sGetNextBufferedTableIndicator() As Object
            ' Find the position of the oldest table value vector stored
            ' in the table value buffer.
            If globalActuarialBufferedTableIndicator(0) = globalActuarialBufferedTableIndicator(19) Then
                sGetNextBufferedTableIndicator = 0
            Else

                For i = 1 To 19
                ' Buffer is not full,
                    If globalActuarialBufferedTableIndicator(i) < globalActuarialBufferedTableIndicator(i - 1) Then
                        sGetNextBufferedTableIndicator = i
                        Exit Function
                    End If
                Next

                sGetNextBufferedTableIndicator = 0
            End If

        End Function

        Private Shared Function sCheckIfTableIsBuffered(ByVal TableNumberOrNameOrRange) As Object
            ' Check is the table value vector being requested is in
            ' the buffer by comparing the name or number.
            ' Returns the position in the buffer of the table value
            ' vector or -1 (zero is a valid position).
            Dim tableIsBuffered As Integer = 0

            Try
                ' CInt also succeeds on numeric text, so "3" is looked up as table number 3, not
                ' as a name.
                tableIsBuffered = CInt(TableNumberOrNameOrRange)
                ' If TableNumberOrNameOrRange does not contain an integer
                ' assume that it is the table name.
            Catch ex As Exception

                For i = 0 To 19
                    If globalActuarialBufferedTableName(i) = TableNumberOrNameOrRange Then
                        sCheckIfTableIsBuffered = i
                        Exit Function
                    End If
                Next

                sCheckIfTableIsBuffered = -1
                Exit Function

            End Try

            ' Check if TableNumberOrNameOrRange equals
            ' the table number.
            For i = 0 To 19

                If globalActuarialBufferedTableNumber(i) = TableNumberOrNameOrRange Then
                    sCheckIfTableIsBuffered = i
                    Exit Function
                End If

            Next

            sCheckIfTableIsBuffered = -1

        End Function

        Public Shared Function sActuarialTableValues(ByVal TableNumberOrNameOrRange) As Object

            ' Connects to the database, queries table ActuarialTableValues
            ' for the specified table and returns its values in an array.

            ' NOTE:
            ' NOTE:  In this datatable "DataRow" refers to a line or ROW in a table and DataColumn refers to the Fields (column definition) in the table
            ' NOTE:


            Dim rs As SqlDataAdapter
            Dim cn As SqlConnection
            Dim ds As DataSet
            Dim dTable As DataTable = Nothing

            rs = Nothing
            cn = Nothing
            ds = Nothing

            Dim n As Integer = 0
            Dim mX As Integer = 0

            Try
                ' A range or array whose first-dimension upper bound equals globalLastAgeIndex is
                ' used as the table itself, with no database access. UBound raises for non-arrays,
                ' and the empty Catch lets those fall through to the lookup by number or name.
                n = UBound(TableNumberOrNameOrRange, 1)
                If n = globalLastAgeIndex Then
                    sActuarialTableValues = TableNumberOrNameOrRange
                    Exit Function
                End If
            Catch
            End Try

            Try
                ' A horizontal range of the right length is transposed into the same (age, 0)
                ' layout.
                mX = UBound(TableNumberOrNameOrRange, 2)
                If mX = globalLastAgeIndex Then
                    sActuarialTableValues = Transpose(TableNumberOrNameOrRange)
                    Exit Function
                End If
            Catch

            End Try

            Dim vIndexOfTable As Integer = CInt(sCheckIfTableIsBuffered(TableNumberOrNameOrRange))

            If vIndexOfTable >= 0 Then
                ' Table is already buffered.
                sActuarialTableValues = globalActuarialBufferedTableValues(vIndexOfTable)
                Exit Function
            End If

            ' Table is not buffered.

            Dim iTable As Integer = 0

            Dim oTablesList(,) As Object = sActuarialTablesList()

            Try
                iTable = CInt(TableNumberOrNameOrRange)
            Catch
                ' TableNumberOrNameOrRange must be a string with the table name.

                For i = 0 To UBound(oTablesList, 1)

                    ' Name matching here ignores case. The buffer check earlier compares names
                    ' with plain equality.
                    If UCase(oTablesList(i, 1)) = UCase(TableNumberOrNameOrRange) Then
                        iTable = oTablesList(i, 0)
                        Exit For
                    End If

                Next

            End Try

            ' Zero means no match by number or name, so table number 0 cannot be requested. The
            ' cell shows #VALUE!.
            If iTable = 0 Then
                sActuarialTableValues = ADXExcelError.xlErrorValue
                Exit Function
            End If

            Dim cnString As String

            cnString = My.Settings.SAFEdbConnectionString

            Dim sActuarialTableValuesSQL As String

            sActuarialTableValuesSQL = "Select * from ActuarialTableValues Where TableNumber=" & iTable

            Dim oData(,) As Double = Nothing

            Dim oRow As DataRow = Nothing
            Dim iRow As Integer = 0
            Dim iNCols As Integer = 0

            Try

                ' There could be data retrieval issues


                cn = New SqlConnection(cnString)

                ds = New DataSet

                rs = New SqlDataAdapter(sActuarialTableValuesSQL, cnString)

                rs.Fill(ds, "ActuarialTableValues")

                dTable = ds.Tables("ActuarialTableValues")

                iRow = dTable.Rows.Count

                iNCols = dTable.Columns.Count - 1

                ' One row per age column, single column, matching the (age, 0) indexing used by
                ' every vector function below.
                ReDim oData(iNCols - 1, 0)

                If dTable.Rows.Count > 0 Then

                    oRow = dTable.Rows(0)

                    For ix = 1 To iNCols

                        ' Column 0 is skipped, and column ix becomes the value for age ix - 1.
                        ' Stored integers are scaled down by 10^8, e.g. 123456 becomes 0.00123456.
                        ' Only the first returned row is read.
                        oData(ix - 1, 0) = oRow.Item(ix) / 10 ^ 8

                    Next ix

                Else
                    sActuarialTableValues = ADXExcelError.xlErrorValue
                    Exit Function
                End If

            Catch ex As System.Exception
                Throw

            Finally

                ' Close connection to data source.
                cn.Close()

            End Try

            ' The new table overwrites whatever slot the indicator scan selects. Number and name
            ' are taken from the table list so later calls can find it either way.
            vIndexOfTable = CInt(sGetNextBufferedTableIndicator())

            For i = 0 To UBound(oTablesList, 1)

                If oTablesList(i, 0) = iTable Then
                    globalActuarialBufferedTableNumber(vIndexOfTable) = CInt(oTablesList(i, 0))
                    globalActuarialBufferedTableName(vIndexOfTable) = CStr(oTablesList(i, 1))
                    globalActuarialBufferedTableValues(vIndexOfTable) = oData
                End If

            Next

            sActuarialTableValues = oData

        End Function

        Public Shared Function sActuarialTableName(n As Integer) As String

            ' Returns the actuarial table number n name.

            Dim oTablesList(,) As Object = sActuarialTablesList()

            For i = 0 To UBound(oTablesList, 1)
                If oTablesList(i, 0) = n Then
                    ' The result is Nothing when no table has number n.
                    sActuarialTableName = oTablesList(i, 1)
                    Exit For
                End If
            Next

        End Function


        Public Shared Function sActuarialqxVector(ByVal TableNumberOrNameOrRange) As Object

            sActuarialqxVector = sActuarialTableValues(TableNumberOrNameOrRange)


        End Function


        Public Shared Function sActuarialqxValue(ByVal TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim valuesVector As Object = sActuarialTableValues(TableNumberOrNameOrRange)

            sActuarialqxValue = valuesVector(x, 0)


        End Function


        Public Shared Function sActuarialpxValue(ByVal TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim valuesVector As Object = sActuarialTableValues(TableNumberOrNameOrRange)


            sActuarialpxValue = 1 - valuesVector(x, 0)


        End Function

        Public Shared Function sActuarialpxVector(ByVal TableNumberOrNameOrRange) As Object

            Dim valuesVector As Object = sActuarialTableValues(TableNumberOrNameOrRange)
            Dim oActuarialpxVector(globalLastAgeIndex, 0) As Double

            For i = 0 To globalLastAgeIndex
                oActuarialpxVector(i, 0) = 1 - valuesVector(i, 0)
            Next

            sActuarialpxVector = oActuarialpxVector

        End Function


        Public Shared Function sActuarialnpxValue(n As Integer, ByVal TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim q As Double = 1
            Dim qx As Integer = 0

            Dim px As Object = sActuarialpxVector(TableNumberOrNameOrRange)

            ' Product of px over ages x to x+n-1. n = 0 gives 1. Example: px = 0.99 and 0.98 with
            ' n = 2 gives 0.9702.
            For k = 0 To n - 1

                qx = x + k
                q = px(qx, 0) * q

            Next

            sActuarialnpxValue = q

        End Function

        Public Shared Function sActuarialnpxVector(ByVal TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim oActuarialnpxVector(globalLastAgeIndex, 0)

            Dim q As Integer = 0

            Dim valuesVector As Object = sActuarialTableValues(TableNumberOrNameOrRange)

            For i = 0 To globalLastAgeIndex

                If i < x Then
                    ' Ages below x count as certainly survived, so the vector stays 1 there.
                    oActuarialnpxVector(i, 0) = 1

                Else
                    q = q + 1
                    ' Passing the already loaded vector lets sActuarialTableValues return it
                    ' through the range path, so no database or buffer lookup happens per age.
                    ' Entry i holds the probability of surviving from x to the end of age i, e.g.
                    ' entry x holds px.
                    oActuarialnpxVector(i, 0) = sActuarialnpxValue(q, valuesVector, x)

                End If
            Next

            sActuarialnpxVector = oActuarialnpxVector


        End Function

        Public Shared Function sActuarialqxnpxVector(ByVal TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim oActuarialqxnpxVector(globalLastAgeIndex, 0)


            Dim valuesVectorqx As Object = sActuarialqxVector(TableNumberOrNameOrRange)

            Dim valuesVectonpx As Object = sActuarialnpxVector(TableNumberOrNameOrRange, x)

            For i = 0 To globalLastAgeIndex

                If i < x Then
                    oActuarialqxnpxVector(i, 0) = 0

                End If

                If i = x Then
                    oActuarialqxnpxVector(i, 0) = valuesVectorqx(i, 0)

                End If

                If i > x Then
                    ' Death during age i for a life aged x is survival to the start of age i, held
                    ' in entry i-1, times qx at age i.
                    oActuarialqxnpxVector(i, 0) = valuesVectorqx(i, 0) * valuesVectonpx(i - 1, 0)

                End If

            Next

            sActuarialqxnpxVector = oActuarialqxnpxVector


        End Function


        Public Shared Function sActuarialexValue(ByVal TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim q As Double = 0

            Dim oVectornpx As Object = sActuarialnpxVector(TableNumberOrNameOrRange, x)

            Dim omega as integer = sActuarialOmegaValue(TableNumberOrNameOrRange)

            ' Summing the k-year survival probabilities from age x gives the curtate expectation.
            ' Entries below x, which are 1, are excluded by starting at x.
            For i = x To globalLastAgeIndex

                q = oVectornpx(i, 0) + q

            Next

            If x < omega Then
                ' Example: if qx at age x is 1, the sum is 0 and the result is 0.5. From omega
                ' onward the half year is not added.
                q+= .5 'Here we add the continuous / uniform distribution in last age assumption.
            End If

            sActuarialexValue = q

        End Function

        Public Shared Function sActuarialOmegaValue(ByVal TableNumberOrNameOrRange) As Object

            Dim valuesVector As Object = sActuarialqxVector(TableNumberOrNameOrRange)

            Dim omega As Boolean = False

            sActuarialOmegaValue = 0

            For i = 0 To globalLastAgeIndex

                ' Omega is one past the first age whose qx is exactly 1, which requires a stored
                ' value of exactly 10^8. If no age reaches 1, the result stays 0.
                If valuesVector(i, 0) = 1 Then

                    sActuarialOmegaValue = i + 1

                    Exit For
                End If
            Next

        End Function

        Public Shared Function sActuariallxVector(ByVal TableNumberOrNameOrRange As Object,
                                                   Optional ByVal InitialPopulation As Object = 8348712389471288784L) As Object

            ' Returns the population vector, starting with the initial
            ' population at age zero.

            ' Default value for age x=0 population is 1,000,000

            Dim oActuariallxVector(globalLastAgeIndex, 0)

            Dim pxVector As Object = Nothing

            pxVector = sActuarialpxVector(TableNumberOrNameOrRange)

            If sIsMissing(InitialPopulation) Then
                InitialPopulation = 1000000
            End If

            oActuariallxVector(0, 0) = InitialPopulation


            ' Calculate the population for the rest of ages.

            For i = 1 To globalLastAgeIndex

                ' Example: l(0) = 1,000,000 and q(0) = 0.005 give l(1) = 995,000. Each age depends
                ' on the previous one, so the loop must run upward.
                oActuariallxVector(i, 0) = pxVector(i - 1, 0) * oActuariallxVector(i - 1, 0)

            Next

            sActuariallxVector = oActuariallxVector

        End Function


        Public Shared Function sActuariallxValue(ByVal TableNumberOrNameOrRange As Object,
                                                  x As Integer,
                                                  Optional ByVal InitialPopulation As Object = 8348712389471288784L) As Object

            ' Returns the population for a specific age.

            ' Default value for age x=0 population is 1,000,000

            sActuariallxValue = 0

            Dim valuesVector As Object = sActuariallxVector(TableNumberOrNameOrRange, InitialPopulation)

            sActuariallxValue = CDbl(valuesVector(x, 0))

        End Function

        Public Shared Function sActuarialdxVector(ByVal TableNumberOrNameOrRange As Object,
                                                     Optional ByVal InitialPopulation As Object = 8348712389471288784L) As Object

            'l(z)-l(z+1) DEATHS

            Dim ldVector(globalLastAgeIndex, 0)

            Dim pxVector As Object = Nothing

            pxVector = sActuarialpxVector(TableNumberOrNameOrRange)

            If sIsMissing(InitialPopulation) Then
                InitialPopulation = 1000000
            End If

            'Get population vector

            Dim lxVector As Object = sActuariallxVector(TableNumberOrNameOrRange, InitialPopulation)

            'Get death vector

            For x = 0 To globalLastAgeIndex - 1
                ' Deaths at age x are the drop in survivors from x to x+1, so the sum of the
                ' vector equals the initial population.
                ldVector(x, 0) = lxVector(x, 0) - lxVector(x + 1, 0)
            Next

            'Patch last age.
            ldVector(globalLastAgeIndex, 0) = lxVector(globalLastAgeIndex, 0)

            sActuarialdxVector = ldVector

        End Function


#End Region


    End Class
End Class
