' Projects, for each age index from 0 to globalLastAgeIndex, a yearly table of expected
' contributions and salary outflows under multiple decrement. Helper forecast vectors supply state
' weights, contributions, net salary, dependant factors, discount factors and end cash flows. The
' function combines them row by row into a 13-column array. A first loop derives a third state
' weight, which the second loop uses alongside the two weights from the decrement vector.
Imports System.Runtime.InteropServices
Imports System.Math


Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    '------Actuarial Library-----

    Partial Friend Class XLLContainer


        ''' <summary>
        ''' Returns rows 0 to globalLastAgeIndex. Column 0 is the net flow and columns 1 and 2 are
        ''' its positive and negative parts. Columns 3 to 8 are their per-state pieces. Columns 9 to
        ''' 12 hold the forward rate, discount factor, discounted net flow and end cash flow. Every
        ''' vector here is read at rows 0 to globalLastAgeIndex, so each needs that many rows.
        ''' </summary>
        Public Shared Function sActuarialCashFlowsMultipleDecrement(cR As Double, c As Double, cSS As Double, cExpen As Double, Salary As Double, x As Integer, xR As Integer, g As Object, gR As Object, TableBecomDisab As Object, TableNL As Object, TableDisab As Object, valueSS As Double, gSS As Object, isval As Boolean, Forward As Object, TableDep As Object, Inflation As Double, PercSalNestEgg As Double, Optional xwedding As Object = 8348712389471288784L, Optional xchildlimit As Object = 8348712389471288784L, Optional xpartner As Object = 8348712389471288784L, Optional xchild1 As Object = 8348712389471288784L, Optional xchild2 As Object = 8348712389471288784L, Optional xchild3 As Object = 8348712389471288784L, Optional xchild4 As Object = 8348712389471288784L, Optional xchild5 As Object = 8348712389471288784L, Optional cExtra As Object = 8348712389471288784L, Optional Conv As Object = 8348712389471288784L, Optional ConvD As Object = 8348712389471288784L) As Object(,)
            Dim T As Object(,)
            Dim IT As Double, dT As Object, qaT As Object, lssT As Object
            Dim k As Integer
            Dim Phixk As Double, LxkR As Double

            Dim Contrjk As Object, npxnpixk As Object, qaxR As Object 'Incassatore
            Dim qDep As Object, lss As Object
            Dim Salaryji As Object, cExpenk As Double 'Incassatore, Incassatore
            Dim cSSk As Double, cx As Double 'Incassatore, Incassatore
            Dim cRx As Double, dummy As Object

            Dim ForwardSN As Object, Cash As Object(,)
            Dim CashEnd As Object

            Dim Forwardk As Object 'Incassatore
            Dim cfk As Object 'Incassatore


            Dim tSS As Double, lR As Object, lRR As Object, lssR As Object
            'Inflation
            Dim j As Double 'Incassatore
            Dim Extra As Object, ED As Object


            Dim lxkd As Object 'Incassatore
            Dim lxks As Object 'Incassatore
            Dim Contrkss As Object 'Incassatore

            Dim DepTable As Object


            DepTable = TableDep

            LxkR = 0

            'Initialisation T
            IT = 0.0#

            Dim lifeTable As Object = g

            cRx = cR
            cx = c
            cExpenk = cExpen

            tSS = valueSS
            gSS = gSS
            j = Inflation
            ' Thirteen columns, indices 0 to 12, one row per age index.
            ReDim T(globalLastAgeIndex, 12)
            ReDim Cash(globalLastAgeIndex, 0)

            Dim lss1 As Object
            Dim TableforR As Object ' Status Active

            Extra = cExtra
            ' The dependant factor vector comes first because the contribution, salary and end
            ' cash flow forecasts below take it as input.
            lss = sActuarialnpxDependentForecastVector(DepTable, xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3, xchild4, xchild5)

            Contrjk = sActuarialContributionsForecastVector(cRx, cx, cSS, cExpenk, Salary, x, xR, lifeTable, gR, TableBecomDisab, TableNL, TableDisab, tSS, gSS, j, Extra, lss, Conv)
            Salaryji = sActuarialSalaryNetForecastVector(Salary, x, xR, lifeTable, gR, TableBecomDisab, TableNL, TableDisab, tSS, gSS, j, lss, Conv)
            npxnpixk = sActuarialnpxnpixMultipleDecrementForecastVector(TableBecomDisab, TableNL, TableDisab, x, isval)
            dummy = sActuarialdummyForecastVector(x, xR, 0)

            ForwardSN = sActuarialForwardInterestRatesToDiscountFactorForecastVector(Forward)

            CashEnd = sActuarialEndSalaryAssuranceCashFlows(Salary, x, xR, lifeTable, gR, TableBecomDisab, TableNL, TableDisab, Forward, tSS, gSS, j, PercSalNestEgg, lss, Conv)

            ' A missing ConvD becomes 1, so it leaves Cash unscaled.
            If sIsMissing(ConvD) Then ConvD = 1
            ' The third weight is what remains after the two decrement columns, scaled by lss and
            ' ConvD. For example, weights 0.9 and 0.05 with lss 1 and ConvD 1 give 0.05.
            For k = 0 To globalLastAgeIndex
                ' Year k
                Cash(k, 0) = (1 - npxnpixk(k, 0) - npxnpixk(k, 1)) * lss(k, 0) * ConvD
            Next k


            ' Columns 3 to 8 must be filled before their sums in columns 1 and 2, and column 0
            ' must be filled before its discounted value in column 11.
            For k = 0 To globalLastAgeIndex
                ' Year k
                T(k, 3) = npxnpixk(k, 0) * Contrjk(k, 0) + npxnpixk(k, 0) * Contrjk(k, 1) * dummy(k, 0)
                ' Contribution column 1 is weighted by all three states, while contribution column
                ' 0 appears only under the first weight.
                T(k, 4) = npxnpixk(k, 1) * Contrjk(k, 1)
                T(k, 5) = Cash(k, 0) * Contrjk(k, 1)
                ' Salary terms are negated so that column 2 holds outflows. dummy multiplies the
                ' first-weight salary term, as it does the first-weight contribution column 1 term
                ' in column 3.
                T(k, 6) = -1 * npxnpixk(k, 0) * Salaryji(k, 0) * dummy(k, 0)
                T(k, 7) = -1 * npxnpixk(k, 1) * Salaryji(k, 0)
                T(k, 8) = -1 * Cash(k, 0) * Salaryji(k, 0)
                T(k, 1) = T(k, 3) + T(k, 4) + T(k, 5)
                T(k, 2) = T(k, 6) + T(k, 7) + T(k, 8)
                T(k, 0) = T(k, 1) + T(k, 2)
                T(k, 9) = Forward(k, 0)
                T(k, 10) = ForwardSN(k, 0)
                ' Discounts the net flow: a factor of 0.97 on a net flow of 100 gives 97.
                T(k, 11) = ForwardSN(k, 0) * T(k, 0)
                ' Only column 1 of the end cash flow vector is copied.
                T(k, 12) = CashEnd(k, 1)
            Next k


            sActuarialCashFlowsMultipleDecrement = T

        End Function


    End Class




End Class
