' Worksheet functions that turn a qx mortality table, resolved through sActuarialqxVector, into
' derived life-table columns and Monte Carlo simulations of individual lives. The simulation chain
' is layered. sActuarialRANDqxVector draws one uniform number per age and builds a death flag that
' stays 1 from the simulated death age onward. sActuarialRANDqxValue reduces such a vector to a
' death age index, and the population functions repeat the single-life draw and tally results by
' age. The three-table variant combines a disability table, an active-life table and a
' disabled-life table into one path per person, and every simulation function registers itself as
' volatile so each recalculation redraws.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports SAFE.SAFEGlobals
Imports SAFE.SAFEActuarialGlobals

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Math
Imports System.IO.Path

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        '*******************************************
        '   sActuarialdxValue
        '*******************************************
        'DOC-FILE-ID actuarial_functions_270
        Public Shared Function sActuarialdxValue(TableNumberOrNameOrRange As Object, x As Integer, _
            Optional InitialPopulation As Object = 8348712389471288784L _
            ) As Object

            ' Returns d(x) by reading row x of the whole d(x) column built by sActuarialdxVector,
            ' so each call builds the full vector; InitialPopulation, sentinel default included,
            ' is passed through unchanged.
            Dim dxValue As Double = 0

            '   d(x)    =   qx * l(x) =   l(x) - l(x + 1)
            dxValue = sActuarialdxVector(TableNumberOrNameOrRange, InitialPopulation)(x, 0)

            Return dxValue

        End Function

        '*******************************************
        '   sActuarialTable
        '*******************************************
        'DOC-FILE-ID actuarial_functions_260
        Public Shared Function sActuarialTable(TableNumberOrNameOrRange As Object, _
            Optional InitialPopulation As Object = 8348712389471288784L _
            ) As Object

            ' Columns are 0 age, 1 l(x), 2 d(x), 3 q(x), 4 one-year survival p(x), 5 e(x), with
            ' one row per age index from 0 to globalLastAgeIndex.
            Dim Result(globalLastAgeIndex, 5) As Object


            ' The sentinel default marks an omitted argument, in which case a radix of 1,000,000
            ' is used for l(x).
            If sIsMissing(InitialPopulation) Then InitialPopulation = 1000000


            ' The qx vector is resolved once and shared by every per-age call below.
            Dim qxVector = sActuarialqxVector(TableNumberOrNameOrRange)

            For x = 0 To globalLastAgeIndex

                Result(x, 5) = sActuarialexValue(qxVector, x)

                Result(x, 4) = sActuarialnpxValue(1, qxVector, x)

                ' q(x) is taken as 1 - p(x), so column 4 must be filled first, and d(x) in column
                ' 2 needs both l(x) and q(x): l(x) = 1,000,000 and q(x) = 0.01 give d(x) = 10,000.
                Result(x, 3) = 1 - Result(x, 4)

                '   l (x)
                Result(x, 1) = sActuariallxValue(qxVector, x, InitialPopulation)

                '   d (x)
                Result(x, 2) = Result(x, 1) * Result(x, 3)

                Result(x, 0) = x

            Next x


            Return Result


        End Function


        '*******************************************
        '   sActuarialRANDqxVector
        '*******************************************
        'DOC-FILE-ID actuarial_functions_280
        Public Shared Function sActuarialRANDqxVector(TableNumberOrNameOrRange As Object, x As Integer) As Object

            ' Stays 0 until the first simulated death at or after age x; once positive, every
            ' later age is flagged 1 whatever its draw.
            Dim NumberOfQxs As Integer

            ' Volatile makes Excel recompute the cell on every recalculation, giving a new random
            ' path each time.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)


            Dim Random_qxVector(globalLastAgeIndex, 0) As Object


            Dim rangeRand As Double

            Dim qxVector = sActuarialqxVector(TableNumberOrNameOrRange)

            For AgeIndex = 0 To globalLastAgeIndex

                ' A draw is taken for every age, including ages below x whose draw is then unused.
                rangeRand = sRAND_Uniform()

                Dim qx = qxVector(AgeIndex, 0)

                ' Ages below the starting age x are forced to 0 so the path starts alive at x;
                ' with x = 0 the condition never holds.
                If (x > 0 And AgeIndex <= x - 1) Then

                    '   It's supposed that the decrements started immediatelly
                    '   from the starting age 

                    Random_qxVector(AgeIndex, 0) = 0

                Else

                    ' A death occurs at this age when the draw is at or below qx, so qx = 0.03
                    ' gives a death here with probability 0.03.
                    If rangeRand <= qx Then

                        Random_qxVector(AgeIndex, 0) = 1

                        NumberOfQxs = NumberOfQxs + Random_qxVector(AgeIndex, 0)

                    Else

                        If NumberOfQxs > 0 Then

                            Random_qxVector(AgeIndex, 0) = 1

                        Else

                            Random_qxVector(AgeIndex, 0) = 0

                        End If

                    End If

                End If

            Next AgeIndex


            ' With globalLastAgeIndex = 7, x = 3 and the first death drawn at age 5, the vector
            ' returned is 0,0,0,0,0,1,1,1.
            Return Random_qxVector


        End Function

        '*******************************************
        '   sActuarialRANDqxValue
        '*******************************************
        'DOC-FILE-ID actuarial_functions_290
        Public Shared Function sActuarialRANDqxValue(TableNumberOrNameOrRange As Object, x As Integer) As Object

            Dim NumberOfQxs As Integer

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim ChancesOfReachingRetirementAge As Double

            Dim rangeRand As Object, qx As Object


            ' Builds the same 0-then-1 flag vector as sActuarialRANDqxVector, with its own
            ' independent draws.
            Dim Random_qxVector As Object = New Object(globalLastAgeIndex, 0) {}


            Dim qxVector = sActuarialqxVector(TableNumberOrNameOrRange)

            For AgeIndex = 0 To globalLastAgeIndex

                rangeRand = sRAND_Uniform()

                qx = qxVector(AgeIndex, 0)

                If (x > 0 And AgeIndex <= x - 1) Then

                    '   It's supposed that the decrements started immediatelly
                    '   from the starting age 

                    Random_qxVector(AgeIndex, 0) = 0

                Else

                    If rangeRand <= qx Then

                        Random_qxVector(AgeIndex, 0) = 1

                        NumberOfQxs = NumberOfQxs + Random_qxVector(AgeIndex, 0)

                    Else

                        If NumberOfQxs > 0 Then

                            Random_qxVector(AgeIndex, 0) = 1

                        Else

                            Random_qxVector(AgeIndex, 0) = 0

                        End If

                    End If

                End If

            Next AgeIndex

            ' The ones fill the ages from the death age to the last index, so subtracting their
            ' count from globalLastAgeIndex + 1 gives the death age: with last index 7 and death
            ' at 5 the sum is 3 and 8 - 3 = 5. With no death drawn the result is
            ' globalLastAgeIndex + 1.
            ChancesOfReachingRetirementAge = globalLastAgeIndex + 1 - sMxSumElements(Random_qxVector)


            Return ChancesOfReachingRetirementAge


        End Function

        '*******************************************
        '   sActuarialRANDqxVectorPopulation
        '*******************************************
        'DOC-FILE-ID actuarial_functions_300
        Public Shared Function sActuarialRANDqxVectorPopulation(TableNumberOrNameOrRange As Object, Population As Integer, x As Integer) As Object

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim RandomexValue As Object
            ' Each row counts the simulated persons dying at that age index; with Population of
            ' zero or less the loop does not run and all counts stay 0.
            Dim RandomexVectorPopulation(globalLastAgeIndex, 0) As Double

            ' The table is resolved once and the resulting vector is handed to
            ' sActuarialRANDqxValue for every simulated person.
            Dim qxVector = sActuarialqxVector(TableNumberOrNameOrRange)

            For i = 1 To Population

                ' Each person is an independent path starting alive at x; the value is the death
                ' age, or globalLastAgeIndex + 1 for someone who never dies in the table.
                RandomexValue = sActuarialRANDqxValue(qxVector, x)

                ' Counts each simulated person at the age index returned for their death. A person
                ' surviving every age of the table adds nothing.
                If RandomexValue <= globalLastAgeIndex Then
                    RandomexVectorPopulation(RandomexValue, 0) = RandomexVectorPopulation(RandomexValue, 0) + 1
                End If

            Next i

            Return RandomexVectorPopulation

        End Function


        '*******************************************
        '   sActuarialRAND3qxVector
        '*******************************************
        'DOC-FILE-ID actuarial_functions_320
        '   sActuarialRAND3qxVector (TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, isval)
        Public Shared Function sActuarialRAND3qxVector(TableChanceOfBecomingDisabled As Object, _
            TableNormalLife As Object, TableDisabledLife As Object, x As Object, isval As Boolean _
            ) As Object

            ' Becomes positive once a death in the active state is recorded; from then on the path
            ' is frozen with no disability, active-death flag 1 and disabled-death flag 0.
            Dim ProbExpafter As Integer
            ' ai and bi first sum the flags of the two death vectors and are then turned into
            ' death age indexes.
            Dim ai As Double, bi As Double

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim randomVector As Object
            Dim normaldisableVector As Object, trueQIStart As Integer

            Dim tableQIVector As Object = TableChanceOfBecomingDisabled
            Dim tableNormalVector As Object = TableNormalLife
            Dim tabledisableVector As Object = TableDisabledLife

            Dim RandomiVectorA(globalLastAgeIndex, 2) As Object

            If isval = True Then

                ' With isval the disability age is simulated from the disability table, giving
                ' globalLastAgeIndex + 1 when none is drawn; otherwise x itself is the disability
                ' start.
                trueQIStart = sActuarialRANDqxValue(tableQIVector, x)
            Else
                trueQIStart = CInt(x)
            End If

            ' The active-life death path starts at x, while the disabled-life path starts at the
            ' disability age, so its earlier ages are forced to 0.
            randomVector = sActuarialRANDqxVector(tableNormalVector, x)

            normaldisableVector = sActuarialRANDqxVector(tabledisableVector, trueQIStart)

            For Age = 0 To globalLastAgeIndex

                ai += randomVector(Age, 0)

                bi += normaldisableVector(Age, 0)
            Next

            ' Same count-to-age conversion as in sActuarialRANDqxValue: last index 7 and 3 flags
            ' give death age 5, and no death gives globalLastAgeIndex + 1.
            ai = globalLastAgeIndex + 1 - ai
            bi = globalLastAgeIndex + 1 - bi

            ProbExpafter = 0

            ' When both paths die at the same age below the last index, only that single flag of
            ' the disabled-life vector is cleared; later ages keep their 1s.
            If ai = bi And ai < globalLastAgeIndex Then
                normaldisableVector(bi, 0) = 0
            End If

            ' Column 0 flags being disabled, column 1 flags death while active, column 2 flags
            ' death while disabled.
            For Age = 0 To globalLastAgeIndex

                If ProbExpafter > 0 Then
                    RandomiVectorA(Age, 0) = 0
                Else

                    ' Disability counts from the age after trueQIStart: with trueQIStart = 4, ages
                    ' 0 to 4 get 0 and age 5 onward gets 1, unless an active death came first.
                    If Age - 1 < trueQIStart Then
                        RandomiVectorA(Age, 0) = 0
                    Else
                        RandomiVectorA(Age, 0) = 1
                    End If

                End If

                If ProbExpafter > 0 Then
                    RandomiVectorA(Age, 1) = 1
                Else

                    ' An active death counts only while not disabled, so once column 0 is 1 the
                    ' active-life path no longer affects the result.
                    RandomiVectorA(Age, 1) = randomVector(Age, 0) * (1 - RandomiVectorA(Age, 0))
                    ProbExpafter += RandomiVectorA(Age, 1)

                End If

                ' Tested after column 1 of the same age may have raised ProbExpafter, so the age
                ' of an active death already gets 0 here.
                If ProbExpafter > 0 Then

                    RandomiVectorA(Age, 2) = 0

                Else

                    If RandomiVectorA(Age, 0) = 1 Then

                        ' A disabled person carries the disabled-life death flag, which is itself
                        ' 1 from that path's death age onward.
                        RandomiVectorA(Age, 2) = normaldisableVector(Age, 0)

                    Else
                        RandomiVectorA(Age, 2) = 0
                    End If
                End If

            Next

            Return RandomiVectorA

        End Function


        '*******************************************
        '   sActuarialRAND3qxValue
        '*******************************************
        'DOC-FILE-ID actuarial_functions_321
        '   sActuarialRAND3qxValue (TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, isval)

        Public Shared Function sActuarialRAND3qxValue(TableChanceOfBecomingDisabled As Object, _
            TableNormalLife As Object, TableDisabledLife As Object, x As Object, isval As Boolean _
            ) As Object

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            ' The single row holds the disability age at index 0, the active death age at 1 and
            ' the disabled death age at 2.
            Dim RandomiVector2(0, 2) As Object, MysageVector(2) As Integer

            Dim TotalProbability As Object

            TotalProbability = sActuarialRAND3qxVector(TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, x, isval)

            For Age = 0 To globalLastAgeIndex
                MysageVector(0) += TotalProbability(Age, 0)

                MysageVector(1) += TotalProbability(Age, 1)

                MysageVector(2) += TotalProbability(Age, 2)
            Next

            ' Each column is a run of ones ending at the last index, so globalLastAgeIndex + 1
            ' minus its count is the first flagged age: ones at ages 5 to 7 with last index 7 give
            ' 8 - 3 = 5. No disability yields globalLastAgeIndex + 1.
            If MysageVector(0) = 0 Then

                RandomiVector2(0, 0) = globalLastAgeIndex + 1
            Else

                RandomiVector2(0, 0) = globalLastAgeIndex + 1 - MysageVector(0)

            End If

            ' -1 marks an event that never happened, which sActuarialRAND3qxVectorPopulation tests
            ' for.
            If MysageVector(1) = 0 Then

                RandomiVector2(0, 1) = -1
            Else

                RandomiVector2(0, 1) = globalLastAgeIndex + 1 - MysageVector(1)

            End If

            If MysageVector(2) = 0 Then
                RandomiVector2(0, 2) = -1
            Else

                RandomiVector2(0, 2) = globalLastAgeIndex + 1 - MysageVector(2)

            End If

            Return RandomiVector2


        End Function

        '*******************************************
        '   sActuarialRAND3qxVectorPopulation
        '*******************************************
        'DOC-FILE-ID actuarial_functions_322
        '   sActuarialRAND3qxVectorPopulation (TableChanceOfBecomingDisabled, TableNormalLife, TableDisabledLife, PopulationVector, x)

        Public Shared Function sActuarialRAND3qxVectorPopulation(TableChanceOfBecomingDisabled As Object, _
            TableNormalLife As Object, TableDisabledLife As Object, Population As Object, x As Object _
            ) As Object

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            ' Columns 0 and 1 collect net movements out of the active state and into or out of the
            ' disabled state by age; columns 2 and 3 count active and disabled deaths. Cells start
            ' as Nothing, which the late-bound addition treats as 0.
            Dim Result(globalLastAgeIndex, 3) As Object

            ' Tables are resolved once and the resulting vectors are passed down for every
            ' simulated person.
            Dim tableQIVector As Object = sActuarialqxVector(TableChanceOfBecomingDisabled)
            Dim tableNormalVector As Object = sActuarialqxVector(TableNormalLife)
            Dim tabledisableVector As Object = sActuarialqxVector(TableDisabledLife)

            For i = 1 To Population

                ' isval is True here, so each person's disability age is drawn at random.
                Dim RandomiVectorA = sActuarialRAND3qxValue(tableQIVector, tableNormalVector, tabledisableVector, x, True)

                ' An active death adds one death and one exit from the active state at that age;
                ' persons who die in neither state change no cell.
                If RandomiVectorA(0, 1) <> -1 Then

                    Result(RandomiVectorA(0, 1), 2) = Result(RandomiVectorA(0, 1), 2) + 1
                    Result(RandomiVectorA(0, 1), 0) = Result(RandomiVectorA(0, 1), 0) - 1
                ElseIf RandomiVectorA(0, 2) <> -1 Then

                    ' A disabled death records the death and the exit from the disabled state at
                    ' the death age, plus the move from active to disabled at the disability age;
                    ' column 2 is flagged only on disabled ages, so that disability age lies
                    ' within the table.
                    Result(RandomiVectorA(0, 2), 3) = Result(RandomiVectorA(0, 2), 3) + 1
                    Result(RandomiVectorA(0, 2), 1) = Result(RandomiVectorA(0, 2), 1) - 1

                    Result(RandomiVectorA(0, 0), 0) = Result(RandomiVectorA(0, 0), 0) - 1
                    Result(RandomiVectorA(0, 0), 1) = Result(RandomiVectorA(0, 0), 1) + 1

                End If

            Next

            Return Result

        End Function

        '*******************************************
        '   sActuarialGenerationalTableqxMatrix
        '*******************************************
        'DOC-FILE-ID actuarial_functions_340
        Public Shared Function sActuarialGenerationalTableqxMatrix(LifeTableNumberOrNameOrRange As Object, _
            ScaleTableNumberOrNameOrRange As Object, _
            NumberOfYearsPassedLifeTable As Integer) As Object

            ' One row per age and one column per projection year from 0 to globalLastAgeIndex + 1,
            ' so there are globalLastAgeIndex + 2 columns.
            Dim GenerationalqxMatrix(globalLastAgeIndex, globalLastAgeIndex + 1) As Object

            Dim AgeIndex As Integer
            Dim Year As Integer

            Dim lifeqxVector = sActuarialqxVector(LifeTableNumberOrNameOrRange)
            Dim scaleqxVector = sActuarialqxVector(ScaleTableNumberOrNameOrRange)


            '   Calculation of the generational mortality table
            '   For the projection of the probabilities in successive years
            '   and the generation of the corresponding generational mortality table

            For AgeIndex = 0 To globalLastAgeIndex
                ' The base table is first moved forward NumberOfYearsPassedLifeTable years with
                ' the per-age improvement rate: qx = 0.01, scale 0.02 and 2 years give 0.01 ×
                ' 0.98² = 0.009604.
                lifeqxVector(AgeIndex, 0) = lifeqxVector(AgeIndex, 0) * (1 - scaleqxVector(AgeIndex, 0)) ^ NumberOfYearsPassedLifeTable
            Next AgeIndex

            ' Column Year applies Year further years of improvement to the projected table, so
            ' column 0 is that table itself and column 1 of the example is 0.009604 × 0.98 =
            ' 0.00941192.
            For Year = 0 To globalLastAgeIndex + 1
                For AgeIndex = 0 To globalLastAgeIndex

                    '   Generational qx for the year
                    GenerationalqxMatrix(AgeIndex, Year) = lifeqxVector(AgeIndex, 0) * (1 - scaleqxVector(AgeIndex, 0)) ^ Year

                Next AgeIndex
            Next Year


            Return GenerationalqxMatrix


        End Function


    End Class

End Class
