' Builds an age-indexed cash-flow matrix for an Excel worksheet function, plus a one-row liability
' summary taken from a matrix of similar shape. sActuarialRANDCashFlows gets a dependent-state
' forecast matrix and splits the age rows at the total of that matrix's first column. It projects
' salary before the split and a grown nest egg after it, then weights both by the dependent
' columns into positive contribution amounts, negative payment amounts, discounted net flows and a
' one-off reserve column. sActuarialBenefitsLiability gets its matrix from sActuarialCashFlows and
' reads only columns 0, 10, 11 and 12. Both loop over rows 0 through globalLastAgeIndex, so every
' vector they index must reach that row.
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Runtime.InteropServices
Imports SAFE.SAFEActuarialGlobals
Imports SAFE.LifeContingences


Partial Public Class XLLModule1
    Inherits ADXXLLModule

#Region "Actuarial"

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Returns a (globalLastAgeIndex+1) by 13 matrix. Column 0 is the net flow, columns 1 and 2
        ''' are the contribution and payment totals, and columns 3 to 8 split each total by
        ''' dependent columns 0/1, 2 and 3. Column 9 is the forward rate, 10 the discount factor, 11
        ''' the discounted net flow and 12 the reserve.
        ''' </summary>
        Public Shared Function sActuarialRANDCashFlows(ByVal cR As Double, ByVal c As Double, ByVal cSS As Double, _
                                                       ByVal cExpen As Double, ByVal Salary As Double, ByVal x As Integer, ByVal xR As Integer, _
                                                       ByVal g As Object, ByVal gR As Object, ByVal TableBecomDisab As Object, _
                                                       ByVal TableNL As Object, ByVal TableDisab As Object, ByVal valueSS As Double, _
                                                       ByVal gSS As Object, ByVal isval As Boolean, ByVal Forward As Object, _
                                                       ByVal TableDep As Object, ByVal Inflation As Double, ByVal PercSalNestEgg As Double, _
                                                       Optional ByVal xwedding As Object = 8348712389471288784, _
                                                       Optional ByVal xchildlimit As Object = 8348712389471288784, _
                                                       Optional ByVal xpartner As Object = 8348712389471288784, _
                                                       Optional ByVal xchild1 As Object = 8348712389471288784, _
                                                       Optional ByVal xchild2 As Object = 8348712389471288784, _
                                                       Optional ByVal xchild3 As Object = 8348712389471288784, _
                                                       Optional ByVal xchild4 As Object = 8348712389471288784, _
                                                       Optional ByVal xchild5 As Object = 8348712389471288784, _
                                                       Optional ByVal cExtra As Object = 8348712389471288784, _
                                                       Optional ByVal Conv As Object = 8348712389471288784, _
                                                       Optional ByVal ConvD As Object = 8348712389471288784) As Object

            ' Marks the calling cell volatile, so Excel recalculates this function on every
            ' recalculation, not only when its arguments change.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim ForwardRate As Object = TableDep
            Dim sumdep As Double
            Dim sumdep2 As Double
            Dim cExtraFactor As Double = 0
            Dim fixedCost As Double = 0
            Dim i As Integer
            Dim vSal As Double
            Dim Sal As Object
            Dim SS As Object
            Dim Disab As Object
            Dim NL As Object
            Dim Become As Object
            Dim InflationRate As Double
            Dim lcExtra As Object
            Dim rS As Double
            Dim cS As Double
            Dim cSSS As Double
            Dim cE As Double
            Dim percSalNestEgg1 As Double

            rS = cR
            cS = c
            cSSS = cSS
            cE = cExpen
            percSalNestEgg1 = PercSalNestEgg

            InflationRate = Inflation
            Sal = g
            vSal = valueSS
            SS = gSS
            Become = TableBecomDisab
            NL = TableNL
            Disab = TableDisab
            lcExtra = cExtra

            ' Each array has one row per age index. Entries never assigned stay Nothing, which
            ' late-bound arithmetic below treats as zero.
            Dim cashFlows(globalLastAgeIndex, 12) As Object
            Dim vSalCum(globalLastAgeIndex, 0) As Object
            Dim vSalExtra(globalLastAgeIndex, 0) As Object
            Dim cSum(globalLastAgeIndex, 0) As Object
            Dim cRSum(globalLastAgeIndex, 0) As Object
            Dim cSSsum(globalLastAgeIndex, 0) As Object
            Dim cExtra1(globalLastAgeIndex, 0) As Object
            Dim cExpensens(globalLastAgeIndex, 0) As Object
            Dim contributionsR2(globalLastAgeIndex, 0) As Object

            ' Unsupplied conversion factors default to 1, so they leave amounts unscaled. An
            ' unsupplied extra loading defaults to 0, so (1 + lcExtra) becomes 1.
            If sIsMissing(ConvD) Then ConvD = 1
            If sIsMissing(Conv) Then Conv = 1
            If sIsMissing(lcExtra) Then lcExtra = 0

            'DEPS
            Dim cashFlows_Dependents As Object = sActuarialRANDqxDependentForecastVector(Become, NL, Disab, x, xR, isval, ForwardRate, xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3, xchild4, xchild5)

            ' sumdep is used below as a whole row count and as an index. For example, if column 0
            ' holds 1 in its first 35 rows and 0 elsewhere, sumdep is 35. Rows 0 to 34 then use
            ' salary growth, and rows 35 onward use gR growth.
            For i = 0 To globalLastAgeIndex
                sumdep = sumdep + cashFlows_Dependents(i, 0)
            Next

            For i = 0 To globalLastAgeIndex
                sumdep2 = sumdep + sumdep2 + cashFlows_Dependents(i, 1) + cashFlows_Dependents(i, 2) + _
                    cashFlows_Dependents(i, 3)
            Next
            'DEPS

            Dim SSGrowth As Object
            ' SSGrowth is subtracted from projected salary in both phases, so it must cover every
            ' row up to globalLastAgeIndex.
            SSGrowth = sActuarialSocialSecurityVectorGrowthForecastVector(vSal, SS, InflationRate)
            Dim nestegg As Double
            Dim vSalsp As Object
            vSalsp = sActuarialAccruedinterestForecastVector(Sal)

            ' Pre-split phase, which is skipped entirely when sumdep is 0. Salary is scaled by the
            ' accrued-growth factor built from g.
            For i = 0 To sumdep - 1
                vSalCum(i, 0) = Salary * vSalsp(i, 0)
                vSalExtra(i, 0) = (vSalCum(i, 0) - SSGrowth(i, 0))
            Next

            ' The nest egg is the last pre-split projected salary. With Salary 1000 and
            ' vSalsp(34,0) = 1.5 it is 1500. With no pre-split rows it falls back to Salary
            ' itself.
            If sumdep = 0 Then
                nestegg = Salary
            Else
                nestegg = vSalCum(sumdep - 1, 0)
            End If

            Dim vSalspR As Object
            vSalspR = sActuarialAccruedinterestForecastVector(gR)

            ' After the split, the gR growth vector restarts at its own row 0, so vSalspR only
            ' needs globalLastAgeIndex - sumdep + 1 rows. Conv scales only these post-split
            ' amounts.
            For i = sumdep To globalLastAgeIndex
                vSalCum(i, 0) = nestegg * vSalspR(i - sumdep, 0)
                vSalExtra(i, 0) = (vSalCum(i, 0) - SSGrowth(i, 0)) * Conv
            Next

            'contribution for NON risk retirees before main retirement
            For i = 0 To sumdep - 1
                ' The rate cS applies to the full salary, and cSSS only to the part above
                ' SSGrowth, floored at 0. cExtraFactor and fixedCost are both 0 here, so those
                ' terms drop out. Example: vSalCum 1500, SSGrowth 1000, cS 0.05, cSSS 0.02 give 75
                ' + 10 = 85. With lcExtra 0.1 and cE 0.03, that becomes 85 * 1.1 * 0.97 = 90.695.
                cSum(i, 0) = cS * vSalCum(i, 0)
                cSSsum(i, 0) = cSSS * Math.Max(vSalCum(i, 0) - SSGrowth(i, 0), 0)
                cExtra1(i, 0) = cExtraFactor * Math.Max(vSalCum(i, 0) - SSGrowth(i, 0) / 2, 0)
                cExpensens(i, 0) = (cSum(i, 0) + cSSsum(i, 0) + cExtra1(i, 0)) * (1 + lcExtra) * (1 - cE) - fixedCost
            Next

            'contribution for main retirement
            For i = sumdep To globalLastAgeIndex
                ' Post-split amounts apply rS to vSalExtra, which already includes Conv. There is
                ' no floor at 0 and no lcExtra loading, unlike the pre-split formula.
                cRSum(i, 0) = rS * vSalExtra(i, 0)
                contributionsR2(i, 0) = cRSum(i, 0) * (1 - cE) - fixedCost
            Next

            Dim lForecsvSalCum As Object
            lForecsvSalCum = sActuarialForwardInterestRatesToDiscountFactorForecastVector(Forward)

            For i = 0 To globalLastAgeIndex
                ' Pre-split rows hold only cExpensens and post-split rows only contributionsR2, so
                ' each row draws on one of the two. Dependent column 0 weights pre-split amounts,
                ' and columns 1 to 3 weight post-split ones. ConvD scales only the column 3 share.
                cashFlows(i, 3) = cashFlows_Dependents(i, 0) * cExpensens(i, 0) + cashFlows_Dependents(i, 1) * _
                    contributionsR2(i, 0)
                cashFlows(i, 4) = cashFlows_Dependents(i, 2) * contributionsR2(i, 0)
                cashFlows(i, 5) = cashFlows_Dependents(i, 3) * contributionsR2(i, 0) * ConvD
                cashFlows(i, 6) = -1 * cashFlows_Dependents(i, 1) * vSalExtra(i, 0)
                cashFlows(i, 7) = -1 * cashFlows_Dependents(i, 2) * vSalExtra(i, 0)
                cashFlows(i, 8) = -1 * cashFlows_Dependents(i, 3) * vSalExtra(i, 0) * ConvD
                ' Column 0 is contributions plus the negative payments. The discounted net in
                ' column 11 is what the liability function sums.
                cashFlows(i, 1) = cashFlows(i, 3) + cashFlows(i, 4) + cashFlows(i, 5)
                cashFlows(i, 2) = cashFlows(i, 6) + cashFlows(i, 7) + cashFlows(i, 8)
                cashFlows(i, 0) = cashFlows(i, 1) + cashFlows(i, 2)
                cashFlows(i, 9) = Forward(i, 0)
                cashFlows(i, 10) = lForecsvSalCum(i, 0)
                cashFlows(i, 11) = lForecsvSalCum(i, 0) * cashFlows(i, 0)
            Next

            'percSalNestEgg is the percentage of nest-egg (ex employee contributions) that you have to keep reserved in case
            'the employee does not survive and become disab, even for one period only. We assume that this reserve is 
            'paied out with cumulated interesrates from announcement year.
            For i = 1 To globalLastAgeIndex
                ' A reserve is booked only in the first row where column 5 turns non-zero after a
                ' zero row. Row 0 is never tested, so it never gets one, and all other rows leave
                ' column 12 unset.
                If (cashFlows(i - 1, 5) = 0) And (cashFlows(i, 5) <> 0) Then
                    ' Dividing by rS and ConvD undoes their factors in column 5, leaving dependent
                    ' column 3 times vSalExtra times (1 - cE), because fixedCost is 0. Example:
                    ' col5 50, rS 0.05, ConvD 1, discount factor 0.9 and percSalNestEgg1 0.1 give
                    ' 0.1 * 50 * 20 * 0.9 = 90.
                    cashFlows(i, 12) = (percSalNestEgg1 * cashFlows(i, 5) * (1 / rS)) * lForecsvSalCum(i, 0) * (1 / ConvD)
                End If
            Next

            Return cashFlows

        End Function

        ''' <summary>
        ''' Sums a cash-flow matrix from sActuarialCashFlows into one present value and a row of
        ''' per-age amounts. It uses only that matrix's columns 0, 10, 11 and 12.
        ''' </summary>
        Public Shared Function sActuarialBenefitsLiability(ByVal cR As Double, ByVal c As Double, ByVal cSS As Double, _
                                                           ByVal cExpen As Double, ByVal Salary As Double, ByVal x As Integer, ByVal xR As Integer, _
                                                           ByVal g As Object, ByVal gR As Object, ByVal TableBecomDisab As Object, _
                                                           ByVal TableNL As Object, ByVal TableDisab As Object, ByVal valueSS As Double, _
                                                           ByVal gSS As Object, ByVal isval As Boolean, ByVal Forward As Object, _
                                                           ByVal TableDep As Object, ByVal Inflation As Double, ByVal PercSalNestEgg As Double, _
                                                           Optional ByVal xwedding As Object = 8348712389471288784, _
                                                           Optional ByVal xchildlimit As Object = 8348712389471288784, _
                                                           Optional ByVal xpartner As Object = 8348712389471288784, _
                                                           Optional ByVal xchild1 As Object = 8348712389471288784, _
                                                           Optional ByVal xchild2 As Object = 8348712389471288784, _
                                                           Optional ByVal xchild3 As Object = 8348712389471288784, _
                                                           Optional ByVal xchild4 As Object = 8348712389471288784, _
                                                           Optional ByVal xchild5 As Object = 8348712389471288784, _
                                                           Optional ByVal cExtra As Object = 8348712389471288784, _
                                                           Optional ByVal Conv As Object = 8348712389471288784, _
                                                           Optional ByVal ConvD As Object = 8348712389471288784) As Object

            Dim ForwardRate As Object = TableDep
            Dim sum As Double = 0
            Dim temp As Double = 0
            Dim vSal As Double
            Dim Sal As Object
            Dim SS As Object
            Dim Disab As Object
            Dim NL As Object
            Dim Become As Object
            Dim InflationRate As Double
            Dim lcExtra As Object
            Dim rS As Double
            Dim cS As Double
            Dim cSSS As Double
            Dim cE As Double

            rS = cR
            cS = c
            cSSS = cSS
            cE = cExpen

            InflationRate = Inflation
            Sal = g
            vSal = valueSS
            SS = gSS
            Become = TableBecomDisab
            NL = TableNL
            Disab = TableDisab
            lcExtra = cExtra

            ' One row with globalLastAgeIndex + 2 cells. Cell 0 holds the total, and cell i holds
            ' the amount for matrix row i - 1.
            Dim output(0, globalLastAgeIndex + 1) As Double


            Dim cashFlows As Object = sActuarialCashFlows(rS, cS, cSSS, cE, Salary, x, xR, Sal, gR, Become, NL, Disab, vSal, SS, isval, Forward, ForwardRate, InflationRate, PercSalNestEgg, xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3, xchild4, xchild5, lcExtra, Conv, ConvD)

            ' The total adds the discounted column 11 and column 12 of every row. For example,
            ' column 11 values 10 and -4 with column 12 values 0 and 3 give 9.
            For i = 0 To globalLastAgeIndex
                temp = temp + cashFlows(i, 11) + cashFlows(i, 12)
            Next

            output(0, 0) = temp

            ' Each per-age cell adds column 0 to column 12 divided by that row's column 10. For
            ' example, a column 12 value of 90 with a factor of 0.9 contributes 100.
            For i = 1 To globalLastAgeIndex + 1
                output(0, i) = cashFlows(i - 1, 0) + cashFlows(i - 1, 12) * (1 / cashFlows(i - 1, 10))
            Next

            ' Returned as a Double array, so Excel receives it as a single horizontal range.
            Return output

        End Function


    End Class


#End Region


End Class
