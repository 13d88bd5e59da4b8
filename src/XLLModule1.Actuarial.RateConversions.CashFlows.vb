' Builds per-age actuarial cash-flow tables as worksheet functions, held in the nested
' XLLContainer class of this XLL add-in module. Three helpers convert between forward rates, spot
' rates and discount factors. The forward-to-discount conversion simply chains forward-to-spot and
' spot-to-discount. sActuarialEndSalaryAssuranceCashFlows and sActuarialCashFlows combine the
' salary, contribution and probability vectors from other container functions with those discount
' factors. They read every vector row by row as (age index, column). Their loops run to the shared
' globalLastAgeIndex, so inputs and helper results need at least globalLastAgeIndex+1 rows.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    ' We create an internal class as container for functions so we can control with precision what to expose to the xll
    ' we also avoid name clashes
    Partial Friend Class XLLContainer

        ' Dealing with interest rate forecasts from Forward to Spot and viceversa

        Public Shared Function sActuarialSpotInterestRatesToDiscountFactorForecastVector(ByVal SpotInterestRates As Object) As Object

            Dim DiscountFactor(,) As Double
            Dim SpotRates As Object = SpotInterestRates

            ' The result is a one-column two-dimensional array with rows 0 to globalLastAgeIndex,
            ' whatever the input's length, so SpotInterestRates must have at least that many rows.
            ReDim DiscountFactor(0 To globalLastAgeIndex, 0)

            For ii = 0 To globalLastAgeIndex
                ' Row ii discounts over ii+1 years at that term's spot rate: a spot rate of 0.05
                ' in row 1 gives 1 / 1.05^2 ≈ 0.9070.
                DiscountFactor(ii, 0) = 1 / ((1 + SpotRates(ii, 0)) ^ (ii + 1))
            Next

            sActuarialSpotInterestRatesToDiscountFactorForecastVector = DiscountFactor

        End Function

        Public Shared Function sActuarialForwardInterestRatesToSpotInterestRatesForecastVector(ByVal ForwardInterestRates As Object) As Object

            Dim FwdRates As Object = ForwardInterestRates
            ' Here the output length follows the input's upper bound, unlike the discount-factor
            ' conversion, which always fills globalLastAgeIndex+1 rows.
            Dim LastIndex As Integer = UBound(FwdRates, 1)
            Dim SpotRates(0 To LastIndex, 0) As Object
            Dim tempSpotRates(0 To LastIndex + 1, 0) As Object
            ' tempSpotRates holds cumulative growth factors; row 0 is 1, so row ii is the product
            ' of (1 + forward) over the first ii forward rates.
            tempSpotRates(0, 0) = 1

            For ii = 1 To LastIndex + 1
                tempSpotRates(ii, 0) = (1 + FwdRates(ii - 1, 0)) * (tempSpotRates(ii - 1, 0))
                ' The spot rate for ii years is the ii-th root of that cumulative factor minus 1:
                ' forwards 0.02 and 0.04 give products 1.02 and 1.0608, hence spot rates 0.02 and
                ' sqrt(1.0608) - 1 ≈ 0.02995.
                SpotRates(ii - 1, 0) = (tempSpotRates(ii, 0) ^ (1 / ii)) - 1
            Next ii

            sActuarialForwardInterestRatesToSpotInterestRatesForecastVector = SpotRates

        End Function

        Public Shared Function sActuarialSpotInterestRatesToForwardInterestRatesForecastVector(ByVal SpotInterestRates As Object) As Object

            Dim SpotRates As Object = SpotInterestRates
            Dim LastIndex As Integer = UBound(SpotRates, 1)
            Dim ForwardRates(0 To LastIndex, 0) As Object
            Dim tempSpotRates(0 To LastIndex, 0) As Object

            ' For the first year the forward and spot rates coincide, and row 0 of tempSpotRates
            ' is 1 + spot to the power 1.
            ForwardRates(0, 0) = SpotRates(0, 0)
            tempSpotRates(0, 0) = (1 + SpotRates(0, 0))
            For ii = 1 To LastIndex
                tempSpotRates(ii, 0) = (1 + SpotRates(ii, 0)) ^ (ii + 1)
                ' Each forward rate is the ratio of consecutive cumulative factors (1 + s)^(ii+1)
                ' minus 1, which inverts the forward-to-spot conversion: spots 0.02 and 0.02995
                ' give 1.0608 / 1.02 - 1 ≈ 0.04.
                ForwardRates(ii, 0) = (tempSpotRates(ii, 0) / tempSpotRates(ii - 1, 0)) - 1
            Next ii

            sActuarialSpotInterestRatesToForwardInterestRatesForecastVector = ForwardRates

        End Function

        Public Shared Function sActuarialForwardInterestRatesToDiscountFactorForecastVector(ByVal ForwardInterestRates As Object) As Object

            Dim FwdRates As Object = ForwardInterestRates
            ' The discount step reads rows up to globalLastAgeIndex from this spot vector, so
            ' ForwardInterestRates needs at least that many rows.
            Dim SpotRates As Object = sActuarialForwardInterestRatesToSpotInterestRatesForecastVector(FwdRates)

            sActuarialForwardInterestRatesToDiscountFactorForecastVector = sActuarialSpotInterestRatesToDiscountFactorForecastVector(SpotRates)

        End Function

        ' terminal cash flows

        Public Shared Function sActuarialEndSalaryAssuranceCashFlows(ByVal Salary As Double, ByVal x As Integer, ByVal xRetirement As Integer, _
                                                              ByVal SalaryGrowthUntilRetirement As Object, ByVal SalaryGrowthAfterRetirement As Object, ByVal TableChanceOfBecomingDisabled As Object, _
                                                              ByVal TableNormalLife As Object, ByVal TableDisabledLife As Object, _
                                                      ByVal ForwardInterestRates As Object, ByVal valueSS As Double, ByVal gSS As Object, ByVal Inflation As Double, ByVal PercentageOfSalaryNestEgg As Double, _
                                                      Optional ByVal npxd As Object = Nothing, Optional ByVal Conv As Object = Nothing) As Object

            Dim r As Integer
            Dim gR As Object
            Dim TableDisab As Object
            Dim TableNL As Object
            Dim TableDep As Object
            Dim gNRA As Object
            Dim Infl As Double

            Dim SSNetEndOfMonthSalary As Object
            Dim EndSalaryCashFlows(,) As Object
            Dim ForwardRates As Object
            Dim ForecastedDiscountFactors As Object

            r = xRetirement
            gR = SalaryGrowthUntilRetirement
            gNRA = SalaryGrowthAfterRetirement
            TableDisab = TableChanceOfBecomingDisabled
            TableNL = TableNormalLife
            TableDep = TableDisabledLife
            Infl = Inflation
            ForwardRates = ForwardInterestRates

            ' Column 0 holds the undiscounted flow for each age and column 1 its discounted value.
            ReDim EndSalaryCashFlows(0 To globalLastAgeIndex, 0 To 1)

            Dim SSvalue As Object = valueSS
            Dim gSSLocal As Object = gSS
            Dim SSLordSalaryEndOfMonthForecastedTmp As Object

            ' npxd is forwarded to the salary forecast in the slot where sActuarialCashFlows
            ' passes its DepNpxNpi vector.
            SSNetEndOfMonthSalary = sActuarialSalaryNetForecastVector(Salary, x, r, gR, gNRA, TableDisab, TableNL, TableDep, SSvalue, gSSLocal, Infl, npxd, Conv)
            SSLordSalaryEndOfMonthForecastedTmp = sActuarialqxnpxForecastVector(TableNL, x)
            ' sMxcMult combines the net salary vector with PercentageOfSalaryNestEgg before the
            ' loop below uses it row by row.
            SSNetEndOfMonthSalary = sMxcMult(SSNetEndOfMonthSalary, PercentageOfSalaryNestEgg)
            ForecastedDiscountFactors = sActuarialForwardInterestRatesToDiscountFactorForecastVector(ForwardRates)         ' interest rates

            For iii = 0 To globalLastAgeIndex
                ' The product is negated to match sActuarialCashFlows, where salary-related flows
                ' are negative and contributions positive.
                EndSalaryCashFlows(iii, 0) = SSNetEndOfMonthSalary(iii, 0) * SSLordSalaryEndOfMonthForecastedTmp(iii, 0) * (-1)
                ' Column 1 applies the same row's discount factor; sActuarialCashFlows copies only
                ' this column, into its column 12.
                EndSalaryCashFlows(iii, 1) = ForecastedDiscountFactors(iii, 0) * EndSalaryCashFlows(iii, 0)
            Next

            sActuarialEndSalaryAssuranceCashFlows = EndSalaryCashFlows

        End Function

        Public Shared Function sActuarialCashFlows(ByVal cR As Double, ByVal c As Double, ByVal cSS As Double, ByVal cExpen As Double, ByVal Salary As Double, ByVal x As Integer, ByVal xR As Integer, _
                                                ByVal g As Object, ByVal gR As Object, ByVal TableBecomDisab As Object, _
                                                ByVal TableNL As Object, ByVal TableDisab As Object, ByVal valueSS As Double, ByVal gSS As Object, ByVal isval As Boolean, _
                                                ByVal Forward As Object, ByVal TableDep As Object, ByVal Inflation As Double, ByVal PercSalNestEgg As Double, _
                                                Optional ByVal xwedding As Object = Nothing, Optional ByVal xchildlimit As Object = Nothing, _
                                            Optional ByVal xpartner As Object = Nothing, Optional ByVal xchild1 As Object = Nothing, Optional ByVal xchild2 As Object = Nothing, Optional ByVal xchild3 As Object = Nothing, Optional ByVal _
                                 xchild4 As Object = Nothing, Optional ByVal xchild5 As Object = Nothing, Optional ByVal cExtra As Object = Nothing, Optional ByVal Conv As Object = Nothing, Optional ByVal ConvD As Object = Nothing) As Object

            Dim Dep As Object = TableDep

            Dim cVal As Double = 0
            Dim xVal As Double = 0

            Dim gS As Object = g
            Dim SSvalue As Double = valueSS
            Dim gSSLocal As Object = gSS

            Dim TabBecomDisab As Object = TableBecomDisab
            Dim TabNL As Object = TableNL
            Dim TabDisab As Object = TableDisab
            Dim Infl As Double = Inflation
            Dim cExtraLocal As Object = cExtra

            Dim cRVal As Double = cR
            Dim cLocal As Double = c
            Dim cSSLocal As Double = cSS
            Dim cExpenLocal As Double = cExpen
            Dim gNRAR As Double = PercSalNestEgg

            Dim CashFlowContributions(,) As Object
            Dim AnnPayments(,) As Object
            Dim DepNpxNpi As Object
            Dim Contributions As Object
            Dim SSNetMonthlySalary As Object
            Dim SSNpxNpix As Object
            Dim DummyVec As Object
            Dim DiscFact As Object
            Dim EndAssurCash As Object

            ' There are thirteen columns, 0 to 12. Columns 3–5 hold contribution terms and 6–8 the
            ' negated salary terms. Columns 1 and 2 are their subtotals and 0 the net. Column 9
            ' holds the forward rate, 10 the discount factor, 11 the discounted net and 12 the
            ' discounted end-salary assurance flow.
            ReDim CashFlowContributions(globalLastAgeIndex, 12)
            ReDim AnnPayments(0 To globalLastAgeIndex, 0)

            ' DepNpxNpi comes first because the contribution, salary and end-salary forecasts
            ' below and AnnPayments all use it.
            DepNpxNpi = sActuarialnpxDependentForecastVector(Dep, xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3, xchild4, xchild5)
            Contributions = sActuarialContributionsForecastVector(cRVal, cLocal, cSSLocal, cExpenLocal, Salary, x, xR, gS, gR, TabBecomDisab, TabNL, TabDisab, SSvalue, gSSLocal, Infl, cExtraLocal, DepNpxNpi, Conv)
            SSNetMonthlySalary = sActuarialSalaryNetForecastVector(Salary, x, xR, gS, gR, TabBecomDisab, TabNL, TabDisab, SSvalue, gSSLocal, Infl, DepNpxNpi, Conv)
            SSNpxNpix = sActuarialnpxnpixForecastVector(TabBecomDisab, TabNL, TabDisab, x, isval)
            DummyVec = sActuarialdummyForecastVector(x, xR, 0)
            DiscFact = sActuarialForwardInterestRatesToDiscountFactorForecastVector(Forward)
            ' This call reuses gS and gR as the before- and after-retirement salary growth and
            ' PercSalNestEgg as the nest-egg percentage.
            EndAssurCash = sActuarialEndSalaryAssuranceCashFlows(Salary, x, xR, gS, gR, TabBecomDisab, TabNL, TabDisab, Forward, SSvalue, gSSLocal, Infl, gNRAR, DepNpxNpi, Conv)

            ' ConvD is passed by value, so this default of 1 only affects this call and leaves
            ' AnnPayments unscaled.
            If sIsMissing(ConvD) Then
                ConvD = 1                                   ' initialization
            End If

            For i = 0 To globalLastAgeIndex
                ' AnnPayments weights the probability left after both SSNpxNpix columns by
                ' DepNpxNpi: columns 0.7 and 0.2 with DepNpxNpi 0.5 give (1 - 0.7 - 0.2) * 0.5 =
                ' 0.05.
                AnnPayments(i, 0) = (1 - SSNpxNpix(i, 0) - SSNpxNpix(i, 1)) * DepNpxNpi(i, 0) * ConvD
            Next

            For i = 0 To globalLastAgeIndex
                ' Contributions column 0 is weighted by SSNpxNpix column 0 alone. Column 1 appears
                ' under each of the three probability weights, and in column 3 it is also
                ' multiplied by DummyVec.
                CashFlowContributions(i, 3) = SSNpxNpix(i, 0) * Contributions(i, 0) + SSNpxNpix(i, 0) * Contributions(i, 1) * DummyVec(i, 0)
                CashFlowContributions(i, 4) = SSNpxNpix(i, 1) * Contributions(i, 1)
                CashFlowContributions(i, 5) = AnnPayments(i, 0) * Contributions(i, 1)
                CashFlowContributions(i, 6) = (-1) * SSNpxNpix(i, 0) * SSNetMonthlySalary(i, 0) * DummyVec(i, 0)
                CashFlowContributions(i, 7) = (-1) * SSNpxNpix(i, 1) * SSNetMonthlySalary(i, 0)
                CashFlowContributions(i, 8) = (-1) * AnnPayments(i, 0) * SSNetMonthlySalary(i, 0)
                ' The subtotals need columns 3 to 8 filled first, the net in column 0 needs both
                ' subtotals, and column 11 needs column 0, so this order must be kept.
                CashFlowContributions(i, 1) = CashFlowContributions(i, 3) + CashFlowContributions(i, 4) + CashFlowContributions(i, 5)
                CashFlowContributions(i, 2) = CashFlowContributions(i, 6) + CashFlowContributions(i, 7) + CashFlowContributions(i, 8)
                CashFlowContributions(i, 0) = CashFlowContributions(i, 1) + CashFlowContributions(i, 2)
                ' Forward is indexed directly by row, so it must have at least
                ' globalLastAgeIndex+1 rows.
                CashFlowContributions(i, 9) = Forward(i, 0)
                CashFlowContributions(i, 10) = DiscFact(i, 0)
                CashFlowContributions(i, 11) = DiscFact(i, 0) * CashFlowContributions(i, 0)
                CashFlowContributions(i, 12) = EndAssurCash(i, 1)

            Next

            sActuarialCashFlows = CashFlowContributions

        End Function

    End Class

End Class
