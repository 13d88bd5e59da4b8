' Builds one simulated age-by-age path for a scheme member and their dependents, returning an
' array with one row per offset (0 to globalLastAgeIndex) from the member's age x and four
' columns. Member status flags are derived from sActuarialRAND3qxVector and shifted so row 0 is
' age x. Each dependent's indicator is taken from sActuarialRANDqxVector on LifeTableDependent,
' inverted, realigned to the member's rows, and masked by a sActuarialdummyForecastVector window.
' Columns 0 and 1 split the member flag by two retirement-age vectors, column 2 carries the second
' member flag, and column 3 marks rows where only dependents remain.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ' FORECASTING

        Public Shared Function sActuarialRANDqxDependentForecastVector(ByVal TableChanceOfBecomingDisabled As Object, ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, ByVal x As Integer, ByVal xRetirement As Integer, ByVal isval As Boolean, ByVal LifeTableDependent As Object, Optional ByVal xwedding As Object = 8348712389471288784L, Optional ByVal xchildlimit As Object = 8348712389471288784L, Optional ByVal xpartner As Object = 8348712389471288784L, Optional ByVal xchild1 As Object = 8348712389471288784L, Optional ByVal xchild2 As Object = 8348712389471288784L, Optional ByVal xchild3 As Object = 8348712389471288784L, Optional ByVal xchild4 As Object = 8348712389471288784L, Optional ByVal xchild5 As Object = 8348712389471288784L) As Object
            ' Marking the function volatile makes Excel recalculate it on every worksheet
            ' recalculation, not only when its arguments change.
            Call _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            ' x, wedding, xchildlimit, xpartner and xchildren1-5 are all absolute ages

            Dim ta As Object
            Dim td As Object
            Dim t1 As Object
            Dim t2 As Object
            Dim t3 As Object
            Dim t4 As Object
            Dim t5 As Object
            Dim ta1 As Object
            Dim ta2 As Object
            Dim n As Integer
            Dim issCode As Object
            Dim risCode As Object
            Dim disCode As Object
            Dim ddisCode As Object
            Dim d1iscode As Object
            Dim d2iscode As Object

            Dim retirementage As Integer = xRetirement
            Dim tChanceOfBecomingDisabled As Object = TableChanceOfBecomingDisabled
            Dim tNormalLife As Object = TableNormalLife
            Dim tDisabledLife As Object = TableDisabledLife
            Dim tLifeTableDependent As Object = LifeTableDependent

            ' Answer has globalLastAgeIndex + 1 rows and 4 columns. Every intermediate array is
            ' sized to the same rows, so all loops share the range 0 to globalLastAgeIndex.
            Dim Answer(globalLastAgeIndex, 3) As Object
            Dim tRetired(globalLastAgeIndex, 1) As Object
            ' Columns 0 and 1 hold the two member flags, column 2 the partner and columns 3 to 7
            ' the five children.
            Dim tDependentage(globalLastAgeIndex, 7) As Object
            Dim taqx(globalLastAgeIndex, 1) As Object   ' This will be array of force of mortality and disablement by age
            Dim tAmIcalc(globalLastAgeIndex, 1) As Object
            Dim trown1(globalLastAgeIndex, 0) As Object
            Dim trown2(globalLastAgeIndex, 0) As Object
            Dim trown3(globalLastAgeIndex, 0) As Object
            Dim trown4(globalLastAgeIndex, 0) As Object
            Dim trown5(globalLastAgeIndex, 0) As Object
            Dim trown6(globalLastAgeIndex, 0) As Object

            ' define optional variables
            If sIsMissing(xwedding) Then xwedding = globalLastAgeIndex
            ' As with xwedding above, each missing age becomes globalLastAgeIndex. If partner and
            ' wedding are both missing, partnerAdjust is 0 and rage1 is 0, so only one partner row
            ' is copied.
            If sIsMissing(xchildlimit) Then xchildlimit = globalLastAgeIndex
            If sIsMissing(xchild1) Then xchild1 = globalLastAgeIndex
            If sIsMissing(xchild2) Then xchild2 = globalLastAgeIndex
            If sIsMissing(xchild3) Then xchild3 = globalLastAgeIndex
            If sIsMissing(xchild4) Then xchild4 = globalLastAgeIndex
            If sIsMissing(xchild5) Then xchild5 = globalLastAgeIndex
            If sIsMissing(xpartner) Then xpartner = globalLastAgeIndex

            ' Establishing if life is alive
            ta = sActuarialRAND3qxVector(tChanceOfBecomingDisabled, tNormalLife, tDisabledLife, x, isval)

            ' Column 0 of tAmIcalc is 1 only where ta columns 0 and 1 are both 0. Column 1 is 1
            ' only where ta column 0 is 1 and column 2 is 0. Every other row gets 0 in that
            ' column.
            For n = 0 To globalLastAgeIndex
                'first value i.e. mortality
                If ta(n, 0) = 0 And ta(n, 1) = 0 Then
                    tAmIcalc(n, 0) = 1
                Else
                    tAmIcalc(n, 0) = 0
                End If

                ' Second value i.e. survived disablement 
                If ta(n, 0) = 1 And ta(n, 2) = 0 Then
                    tAmIcalc(n, 1) = 1
                Else
                    tAmIcalc(n, 1) = 0
                End If

            Next

            ' slice off data needed for simulation from age x onwards
            Dim disabledages As Integer
            ' With globalLastAgeIndex 120 and x 40, rows 0 to 80 of taqx take ages 40 to 120.
            disabledages = globalLastAgeIndex - x
            For n = 0 To disabledages
                taqx(n, 0) = tAmIcalc(n + x, 0)
                taqx(n, 1) = tAmIcalc(n + x, 1)
            Next

            ' Set to 0 over remaining rows to trigger end of  table
            For n = disabledages + 1 To globalLastAgeIndex
                ' Rows 81 to 120 in that example are zero, so member flags vanish past the table's
                ' last age.
                taqx(n, 0) = 0
                taqx(n, 1) = 0
            Next

            ' Eliminate negative children
            Dim partnerAdjust As Integer
            ' The partner is shifted only when xpartner is below xwedding. For partner 25 and
            ' wedding 30, partnerAdjust is 5; otherwise it is 0.
            partnerAdjust = xpartner - xwedding
            If partnerAdjust < 0 Then partnerAdjust = -partnerAdjust Else partnerAdjust = 0

            Dim c1 As Integer
            ' Negative child ages are offset to start at zero. For xchild1 of -3, c1 is 3, so
            ' child 1's window runs from 0 to xchildlimit + 3.
            If xchild1 < 0 Then c1 = -xchild1 Else c1 = 0
            Dim c2 As Integer
            If xchild2 < 0 Then c2 = -xchild2 Else c2 = 0
            Dim c3 As Integer
            If xchild3 < 0 Then c3 = -xchild3 Else c3 = 0
            Dim c4 As Integer
            If xchild4 < 0 Then c4 = -xchild4 Else c4 = 0
            Dim c5 As Integer
            If xchild5 < 0 Then c5 = -xchild5 Else c5 = 0


            ' Set up dummy forecast vector based on age last possible

            td = sActuarialdummyForecastVector(xpartner, xwedding, 0)

            ' The same offset is added to both start and limit, keeping each window's length while
            ' avoiding negative ages.
            t1 = sActuarialdummyForecastVector(xchild1 + c1, xchildlimit + c1, 1)
            t2 = sActuarialdummyForecastVector(xchild2 + c2, xchildlimit + c2, 1)
            t3 = sActuarialdummyForecastVector(xchild3 + c3, xchildlimit + c3, 1)
            t4 = sActuarialdummyForecastVector(xchild4 + c4, xchildlimit + c4, 1)
            t5 = sActuarialdummyForecastVector(xchild5 + c5, xchildlimit + c5, 1)

            ' zero them up prior to child start

            For n = 0 To c1 - 1
                ' The first c rows are cleared because they fall before that child exists.
                t1(n, 0) = 0
            Next

            For n = 0 To c2 - 1
                t2(n, 0) = 0
            Next

            For n = 0 To c3 - 1
                t3(n, 0) = 0
            Next

            For n = 0 To c4 - 1
                t4(n, 0) = 0
            Next

            For n = 0 To c5 - 1
                t5(n, 0) = 0
            Next


            ' Find the bernoulli codes for dependents
            issCode = sActuarialRANDqxVector(tLifeTableDependent, xpartner + partnerAdjust)
            ' Each dependent's vector is drawn from the same table at its offset starting age.
            risCode = sActuarialRANDqxVector(tLifeTableDependent, xchild1 + c1)
            disCode = sActuarialRANDqxVector(tLifeTableDependent, xchild2 + c2)
            ddisCode = sActuarialRANDqxVector(tLifeTableDependent, xchild3 + c3)
            d1iscode = sActuarialRANDqxVector(tLifeTableDependent, xchild4 + c4)
            d2iscode = sActuarialRANDqxVector(tLifeTableDependent, xchild5 + c5)

            ' Column 0 of every code vector is inverted here: 0 becomes 1 and any other value
            ' becomes 0.
            For n = 0 To globalLastAgeIndex
                If issCode(n, 0) = 0 Then
                    issCode(n, 0) = 1
                Else
                    issCode(n, 0) = 0
                End If

                If risCode(n, 0) = 0 Then
                    risCode(n, 0) = 1
                Else
                    risCode(n, 0) = 0
                End If

                If disCode(n, 0) = 0 Then
                    disCode(n, 0) = 1
                Else
                    disCode(n, 0) = 0
                End If

                If ddisCode(n, 0) = 0 Then
                    ddisCode(n, 0) = 1
                Else
                    ddisCode(n, 0) = 0
                End If

                If d1iscode(n, 0) = 0 Then
                    d1iscode(n, 0) = 1
                Else
                    d1iscode(n, 0) = 0
                End If

                If d2iscode(n, 0) = 0 Then
                    d2iscode(n, 0) = 1
                Else
                    d2iscode(n, 0) = 0
                End If

            Next


            ' roll them from each dependent depending on where you are
            ' rolling forward the table
            Dim rage1 As Integer
            ' The rage values bound the copy loops so neither the read index nor the written row
            ' passes globalLastAgeIndex. For a child aged 5 with globalLastAgeIndex 120, rage is
            ' 115: rows 0 to 115 read indices 5 to 120. For xchild1 of -3, rage2 is 117: rows 3 to
            ' 120 read indices 0 to 117.
            rage1 = globalLastAgeIndex - (2 * partnerAdjust) - xpartner
            Dim rage2 As Integer
            rage2 = globalLastAgeIndex - (2 * c1) - xchild1
            Dim rage3 As Integer
            rage3 = globalLastAgeIndex - (2 * c2) - xchild2
            Dim rage4 As Integer
            rage4 = globalLastAgeIndex - (2 * c3) - xchild3
            Dim rage5 As Integer
            rage5 = globalLastAgeIndex - (2 * c4) - xchild4
            Dim rage6 As Integer
            rage6 = globalLastAgeIndex - (2 * c5) - xchild5

            ' The write row is shifted by the adjustment, while the read index follows the
            ' dependent's own age. Rows outside the copied range keep their initial contents.
            For n = 0 To rage1
                trown1(n + partnerAdjust, 0) = issCode(n + xpartner + partnerAdjust, 0)
            Next

            For n = 0 To rage2
                trown2(n + c1, 0) = risCode(n + xchild1 + c1, 0)
            Next

            For n = 0 To rage3
                trown3(n + c2, 0) = disCode(n + xchild2 + c2, 0)
            Next

            For n = 0 To rage4
                trown4(n + c3, 0) = ddisCode(n + xchild3 + c3, 0)
            Next

            For n = 0 To rage5
                trown5(n + c4, 0) = d1iscode(n + xchild4 + c4, 0)
            Next

            For n = 0 To rage6
                trown6(n + c5, 0) = d2iscode(n + xchild5 + c5, 0)
            Next

            For n = 0 To globalLastAgeIndex
                ' Each dependent indicator is multiplied by its window vector. A row contributes
                ' only where both are nonzero.
                trown1(n, 0) = trown1(n, 0) * td(n, 0)
                trown2(n, 0) = trown2(n, 0) * t1(n, 0)
                trown3(n, 0) = trown3(n, 0) * t2(n, 0)
                trown4(n, 0) = trown4(n, 0) * t3(n, 0)
                trown5(n, 0) = trown5(n, 0) * t4(n, 0)
                trown6(n, 0) = trown6(n, 0) * t5(n, 0)
            Next


            For n = 0 To globalLastAgeIndex

                tDependentage(n, 0) = taqx(n, 0)
                tDependentage(n, 1) = taqx(n, 1)
                tDependentage(n, 2) = trown1(n, 0)
                tDependentage(n, 3) = trown2(n, 0)
                tDependentage(n, 4) = trown3(n, 0)
                tDependentage(n, 5) = trown4(n, 0)
                tDependentage(n, 6) = trown5(n, 0)
                tDependentage(n, 7) = trown6(n, 0)

            Next

            ' Dependent simulation phase  ***************

            ta1 = sActuarialdummyForecastVector(x, retirementage, 0)
            ' ta1 and ta2 come from the same x-to-retirementage window with flags 0 and 1. Column
            ' 0 of Answer uses the flag-1 vector and column 1 uses the flag-0 vector.
            ta2 = sActuarialdummyForecastVector(x, retirementage, 1)
            For n = 0 To globalLastAgeIndex

                ' Both member columns are gated by the same first member flag, so they can be
                ' nonzero only where that flag is 1.
                Answer(n, 0) = tDependentage(n, 0) * ta2(n, 0)
                Answer(n, 1) = tDependentage(n, 0) * ta1(n, 0)
                Answer(n, 2) = tDependentage(n, 1)

                ' tRetired column 0 is nonzero where either member flag is set. Column 1 counts
                ' the dependents flagged in that row.
                tRetired(n, 0) = tDependentage(n, 0) + tDependentage(n, 1)
                tRetired(n, 1) = tDependentage(n, 2) + tDependentage(n, 3) + tDependentage(n, 4) + tDependentage(n, 5) + tDependentage(n, 6) + tDependentage(n, 7)
                ' Column 3 is 1 only in rows where both member flags are 0 and at least one
                ' dependent flag is positive.
                If tRetired(n, 0) = 0 And tRetired(n, 1) > 0 Then
                    Answer(n, 3) = 1
                Else
                    Answer(n, 3) = 0
                End If

            Next

            ' The caller receives the full 4-column array, including trailing rows where
            ' everything is zero.
            Return Answer
        End Function


    End Class

End Class
