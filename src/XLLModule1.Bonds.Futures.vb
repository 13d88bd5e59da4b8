' Excel worksheet functions, exposed as shared members of the nested XLLContainer class, that
' build a savings accumulation schedule and price fixed, inflation-indexed, floating,
' inverse-floating and perpetual bonds. Others price or value forwards, forward rate agreements,
' Eurodollar futures and Treasury bond futures. Every function works only from its arguments and
' returns a boxed Double, except the schedule, which returns a two-dimensional Object array with a
' header row. The four vector-driven bond pricers share one pipeline: an offset from sRemainder
' sets the coupon count and times, the first coupon is trimmed, discount factors are chained from
' one forward yield per coupon, and discounted coupons plus face value are summed. Functions with
' an optional side flag (IsLong or IsReceivingFloatingPayingFixed) default it to True when
' sIsMissing reports it missing, and negate the result when it is False.
Option Strict Off
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing
Imports System.Runtime.CompilerServices

Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Partial Friend Class XLLContainer
#Region "Bonds"
        ''' <summary>
        ''' Provides an Accumulation Schedule Table. <c>sAccumulationSchedule(AccumulationScheme, FutureValue, InterestRate, NumberOfPayments, FrequencyName, [PaymentGrowthRate])</c>.
        ''' </summary>
        ''' <param name="AccumulationScheme"><c>String</c> <c>[C]: Constant Accumulation, [G]: Growing Payments</c>, <c>[F]: French (equal payment), [M]: Mixed French-Constant Accumulation, [S]: Single Payment</c> - capital letter does not matter, only the first three letters matter.</param>
        ''' <param name="FutureValue"><c>Double</c>. The accumulated value of all the payments at the end of the schedule. <c>$</c></param>
        ''' <param name="InterestRate"><c>Double</c>. The rate per compounding period. <c>%</c></param>
        ''' <param name="NumberOfPayments"><c>Integer</c>. The total number of payment periods in the Accumulation schedule.</param>
        ''' <param name="FrequencyName"><c>String</c>/<c>Double</c>. <c>[W]: Weekly, [B]: BiWeekly, [M]: Monthly, [BI]: BiMonthly, [Q]: Quarterly, [S]: Semester/Semi-Annual, [A]: Annual</c> - capital letter does not matter, only the first four letters matter, or in alternative the number of years for each payment. For instance, setting <c>FrequencyName = 0.5</c> means that the payments occur each 6 months.</param>
        ''' <param name="PaymentsIntervals">The number of <c>FrequencyName</c> between one payment and the following one. Default is 1. </param>
        ''' <param name="PaymentGrowthRate">Only required for a Growing Payments Accumulation Scheme</param>
        Public Shared Function sAccumulationSchedule(AccumulationScheme As String, FutureValue As Double, InterestRate As Double, NumberOfPayments As Integer, FrequencyName As String, PaymentsIntervals As Integer, Optional PaymentGrowthRate As Object = 8348712389471288784) As Object
            ' A single letter is read as the documented code C, G, F, M or S of its scheme; other text
            ' needs at least three characters for Substring(0, 3).
            If Len(AccumulationScheme) = 1 Then AccumulationScheme = Split("constant,growing,french,mixed,single", ",")(InStr("CGFMS", UCase(AccumulationScheme)) - 1)
            ' After the single-letter mapping, the scheme is cut to three lowercase letters, e.g.
            ' "French" becomes "fre". Every later test compares against the first three letters of
            ' a literal, so only "con", "gro", "fre", "mix" and "sin" select a scheme.
            AccumulationScheme = LCase(AccumulationScheme).Substring(0, 3)
            Dim TimeStep As Double = -1
            ' Only the first four lowercase characters are compared, so "Monthly" and "month" both
            ' become "mont". The one- and two-letter codes match only when typed alone, with "b"
            ' giving biweekly and "bi" giving bimonthly. TimeStep is the payment step in years,
            ' with weekly taken as 1/48 and biweekly as 1/24.
            Select Case Left(LCase(FrequencyName), 4)
                Case "weekly".Substring(0, 4), "w"
                    TimeStep = 1 / 48
                Case "biweekly".Substring(0, 4), "b"
                    TimeStep = 1 / 24
                Case "monthly".Substring(0, 4), "m"
                    TimeStep = 1 / 12
                Case "bimonthly".Substring(0, 4), "bi"
                    TimeStep = 1 / 6
                Case "quarterly".Substring(0, 4), "q"
                    TimeStep = 1 / 4
                Case "semi-annual".Substring(0, 4), "semester".Substring(0, 4), "s"
                    TimeStep = 1 / 2
                Case "annual".Substring(0, 4), "a"
                    TimeStep = 1
            End Select
            ' -1 marks that no frequency name matched, so FrequencyName is parsed as a number of
            ' years in invariant culture, e.g. "0.5" for half-year steps; text that is neither a
            ' name nor a number makes Double.Parse throw.
            If TimeStep = -1 Then TimeStep = Double.Parse(FrequencyName, Globalization.CultureInfo.InvariantCulture) ' allow for any kind of custom frequency
            ' InterestRate is compounded over TimeStep years, e.g. 0.12 with monthly steps gives
            ' 1.12^(1/12) - 1 ≈ 0.009489 per step.
            Dim ratePerStep As Double = (1 + InterestRate) ^ TimeStep - 1 ' the discount factor between payments

            Dim columnNames() As String = {"Period", "Balance", "Interest", "Payment", "Accumulation"}
            ' Payments fall every PaymentsIntervals steps, the first at step 0 and the last at
            ' step maxiter, so the arrays hold (NumberOfPayments - 1) × PaymentsIntervals + 1
            ' steps; e.g. 4 payments with intervals of 2 give maxiter 6 and payments at steps 0,
            ' 2, 4 and 6.
            Dim maxiter As Integer = NumberOfPayments * PaymentsIntervals - PaymentsIntervals
            Dim Balance(maxiter) As Double
            Dim Interest(maxiter) As Double
            Dim Payment(maxiter) As Double
            Dim Period(maxiter) As Double
            Dim Accumulation(maxiter) As Double

            ' Kept as Object; only the growing-payments branch reads it, raising 1 + delta2 to
            ' powers through late binding, which Option Strict Off permits.
            Dim delta2 As Object = PaymentGrowthRate ' PaymentGrowthRate

            ' The mixed scheme is not in this test, so for "mix" the block is skipped and the
            ' table comes back with its headers and all-zero Period, Balance, Interest, Payment
            ' and Accumulation cells.
            If AccumulationScheme = "constant accumulation".Substring(0, 3) Or AccumulationScheme = "french (equal payments)".Substring(0, 3) Or AccumulationScheme = "growing payments".Substring(0, 3) Or AccumulationScheme = "single payment".Substring(0, 3) Then
                For i = 0 To maxiter
                    Period(i) = CDbl(i)
                Next
                Balance(0) = 0.0#
                Dim subNexti As Integer
                Dim subPayment As Double
                Dim subMax As Integer
                Dim growthstep As Integer
                ' Rate earned over one full payment interval, e.g. ratePerStep 0.01 and
                ' PaymentsIntervals 3 give 1.01^3 - 1 = 0.030301; the French and growing formulas
                ' use it because they count in payments, not steps.
                Dim compoundedRateGrowing As Double = (1 + ratePerStep) ^ PaymentsIntervals - 1
                Dim factor As Double


                subMax = NumberOfPayments
                ' subNexti is the next step that carries a payment; it starts at 0 and advances by
                ' PaymentsIntervals after each payment, so steps between payments keep Payment 0
                ' and only accrue interest.
                subNexti = 0
                For i = 0 To maxiter
                    If Period(i) = subNexti Then
                        Select Case AccumulationScheme
                            Case "constant accumulation".Substring(0, 3) ' C
                                ' Each payment is FutureValue / NumberOfPayments discounted from
                                ' its step to the final step, so every payment grows to the same
                                ' share and the shares add up to FutureValue; e.g. 1000 over 4
                                ' yearly payments at 0.05 gives 250 / 1.05^3 ≈ 215.96 at step 0
                                ' and 250 at step 3.
                                Payment(i) = FutureValue / NumberOfPayments * (1 / (1 + ratePerStep) ^ (maxiter - i))
                            Case "french (equal payments)".Substring(0, 3) ' F
                                ' The same payment at every payment date: with FutureValue 1000,
                                ' rate 0.05 per payment and 4 payments, 1000 × 0.05 / (1.05^4 - 1)
                                ' ≈ 232.01.
                                Payment(i) = FutureValue * compoundedRateGrowing / ((1 + compoundedRateGrowing) ^ NumberOfPayments - 1)
                            Case "mixed french-constant accumulation".Substring(0, 3) ' M
                                ' nothing
                            Case "growing payments".Substring(0, 3) ' G
                                ' The first payment is always at step 0, so the base payment is
                                ' computed once here and reused for every later payment.
                                If i = 0 Then
                                    growthstep = 0
                                    For k = 1 To NumberOfPayments 'Subroutine to calculate base growth offset
                                        ' subPayment sums the future value of a payment stream
                                        ' whose first payment is 1 and which grows by delta2 per
                                        ' payment; e.g. 2 payments, growth 0.1 and rate 0.05 per
                                        ' payment give 1.05 + 1.1 = 2.15.
                                        subPayment = subPayment + (1 + delta2) ^ (k - 1) * (1 + compoundedRateGrowing) ^ (NumberOfPayments - k)
                                    Next k
                                    ' Dividing FutureValue by that sum gives the first payment,
                                    ' e.g. 1000 / 2.15 ≈ 465.12, followed by 511.63, which
                                    ' together accumulate to 1000.
                                    factor = FutureValue / subPayment ' base (first) payment under 0 growth rate
                                End If
                                ' growthstep counts the payments already made, so the n-th payment
                                ' counting from 0 is factor × (1 + delta2)^n.
                                Payment(i) = factor * (1 + delta2) ^ growthstep
                                growthstep = growthstep + 1
                            Case "single payment".Substring(0, 3) ' S
                                ' Only step 0 gets a payment: the whole FutureValue discounted
                                ' over maxiter steps. Later payment dates leave Payment at 0, and
                                ' the balance grows by interest alone.
                                If Period(i) = 0 Then Payment(i) = FutureValue * (1 / (1 + ratePerStep) ^ (maxiter - i))
                        End Select
                        subNexti = subNexti + PaymentsIntervals
                    End If

                    ' From step 1 on, interest is ratePerStep on the previous balance and is added
                    ' together with any payment; in the C, F, G and S schemes this makes the last
                    ' Balance equal FutureValue, e.g. 215.96 growing to 1000 by step 3 in the
                    ' constant example.
                    If i > 0 Then
                        Interest(i) = ratePerStep * Balance(i - 1)
                        Accumulation(i) = Payment(i) + Interest(i)
                        Balance(i) = Balance(i - 1) + Accumulation(i)
                    End If
                    ' Step 0 has no earlier balance, so its accumulation is the payment alone.
                    If i = 0 Then
                        Accumulation(i) = Payment(i)
                        Balance(i) = Accumulation(i)
                    End If
                Next i

            End If

            ' Row 0 holds the five column names and rows 1 to maxiter + 1 hold one step each, so
            ' maxiter 3 gives a 5 by 5 array as the function result.
            Dim AccumulationScheduleTable(maxiter + 1, 4) As Object
            For jj = 0 To 4
                AccumulationScheduleTable(0, jj) = columnNames(jj)
            Next
            For i = 0 To maxiter
                AccumulationScheduleTable(i + 1, 0) = Period(i)
                AccumulationScheduleTable(i + 1, 1) = Balance(i)
                AccumulationScheduleTable(i + 1, 2) = Interest(i)
                AccumulationScheduleTable(i + 1, 3) = Payment(i)
                AccumulationScheduleTable(i + 1, 4) = Accumulation(i)
            Next i

            Return AccumulationScheduleTable

        End Function

        ''' <summary>
        ''' Prices a fixed-coupon bond from one forward yield per coupon; the next three pricers
        ''' repeat these steps and differ only in how each coupon amount is set.
        ''' </summary>
        Public Shared Function sBonds_CouponBondPrice(FaceValue As Double, TimeToMaturity As Double, CouponYield As Double, YearsBetweenCoupons As Double, MarketForwardYieldForEachCouponVector() As Double) As Object
            Dim BondPrice As Double
            Dim BondInflows() As Double
            Dim CFInflows() As Double
            Dim FV As Double = FaceValue
            Dim CYield As Double = CouponYield
            Dim yearsCoupons As Double = YearsBetweenCoupons
            Dim marketYield() As Double = MarketForwardYieldForEachCouponVector
            Dim Maturity As Double = TimeToMaturity
            ' TimeToMaturity & MarketForwardYieldForEachCouponVector have to be integer multiples of YearsBetweenCoupons, e.g. TimeToMaturity=0.75, YearsBetweenCoupons=0.75, MarketForwardYieldForEachCouponVector=3
            ' the intra time step remainder is done taking into account a constant coupon value & no partial coupon payments. The extra partial extra time-step considers the following coupon frequency
            Dim offsetY As Double = YearsBetweenCoupons - sRemainder(TimeToMaturity, YearsBetweenCoupons)
            ' With TimeToMaturity 1.75, YearsBetweenCoupons 0.5 and a remainder of 0.25, offset is
            ' 0.25. When sRemainder returns 0, offsetY equals YearsBetweenCoupons and is reset to
            ' 0, so no period is trimmed.
            If offsetY = YearsBetweenCoupons Then offsetY = 0.0#
            Dim offset As Double = offsetY ' start of the cash-flow calculations
            ' Index of the final coupon: (1.75 + 0.25) / 0.5 - 1 = 3 gives four coupons. The
            ' implicit conversion to Integer rounds to nearest, which also absorbs tiny floating
            ' error in the division.
            Dim lastCoupon As Integer = (Maturity + offset) / yearsCoupons - 1
            ReDim CFInflows(lastCoupon)
            For i = 0 To lastCoupon
                ' Every coupon starts as face × coupon yield × years between coupons, e.g. 100 ×
                ' 0.06 × 0.5 = 3.
                CFInflows(i) = FaceValue * CYield * yearsCoupons ' all coupons have a == cash value (at this point)
            Next
            ' Array assignment shares one array, so the trim below also changes CFInflows.
            BondInflows = CFInflows
            ' The first coupon keeps only the part of the period still to run, e.g. 3 × (0.5 -
            ' 0.25) / 0.5 = 1.5; with offset 0 it stays whole.
            BondInflows(0) = BondInflows(0) * (yearsCoupons - offset) / yearsCoupons ' trim the first coupon value
            Dim CFTimeStep() As Double
            ReDim CFTimeStep(lastCoupon)
            For i = 0 To lastCoupon
                ' Cash-flow times in years from today, e.g. 0.25, 0.75, 1.25 and 1.75, so the last
                ' one equals TimeToMaturity.
                CFTimeStep(i) = (i + 1) * yearsCoupons - offset
            Next
            Dim DFactors() As Double
            ReDim DFactors(lastCoupon)
            For i = 0 To lastCoupon
                ' Discount factors are chained. The first compounds marketYield(0) up to the first
                ' coupon, and each later one multiplies in its own forward yield over the gap
                ' since the previous coupon, e.g. 1.04^0.25, then × 1.05^0.5. The yield vector
                ' needs at least lastCoupon + 1 entries.
                If i = 0 Then DFactors(i) = (1 + marketYield(i)) ^ CFTimeStep(i)
                If i > 0 Then DFactors(i) = DFactors(i - 1) * (1 + marketYield(i)) ^ (CFTimeStep(i) - CFTimeStep(i - 1))
            Next
            Dim CFPresentValue() As Double
            ReDim CFPresentValue(lastCoupon)
            For i = 0 To lastCoupon
                ' The face value is repaid only with the last coupon and is discounted with that
                ' coupon's factor.
                CFPresentValue(i) = BondInflows(i) * 1.0# / DFactors(i)
                If i = lastCoupon Then CFPresentValue(i) = CFPresentValue(i) + FaceValue * 1.0# / DFactors(i)
            Next
            BondPrice = 0.0#
            ' The price is the plain sum of the discounted cash flows.
            For i = 0 To lastCoupon
                BondPrice = BondPrice + CFPresentValue(i)
            Next
            Return BondPrice
        End Function

        ''' <summary>
        ''' Same computation as sBonds_CouponBondPrice with fixed coupons at CouponYield, except
        ''' that each coupon and the face value are discounted with the per-coupon values of
        ''' MarketForwardInflationSpreadYieldForEachCouponVector.
        ''' </summary>
        Public Shared Function sBonds_InflationIndexedNotePrice(FaceValue As Double, TimeToMaturity As Double, CouponYield As Double, YearsBetweenCoupons As Double, MarketForwardInflationSpreadYieldForEachCouponVector() As Double) As Object
            Dim BondPrice As Double
            Dim BondInflows() As Double
            Dim CFInflows() As Double
            Dim FV As Double = FaceValue
            Dim CYield As Double = CouponYield
            Dim yearsCoupons As Double = YearsBetweenCoupons
            Dim marketYield() As Double = MarketForwardInflationSpreadYieldForEachCouponVector
            Dim Maturity As Double = TimeToMaturity
            Dim offsetY As Double = YearsBetweenCoupons - sRemainder(TimeToMaturity, YearsBetweenCoupons)
            If offsetY = YearsBetweenCoupons Then offsetY = 0.0#
            Dim offset As Double = offsetY
            Dim lastCoupon As Integer = (Maturity + offset) / yearsCoupons - 1
            ReDim CFInflows(lastCoupon)
            For i = 0 To lastCoupon
                CFInflows(i) = FaceValue * CYield * yearsCoupons
            Next
            BondInflows = CFInflows
            BondInflows(0) = BondInflows(0) * (yearsCoupons - offset) / yearsCoupons
            Dim CFTimeStep() As Double
            ReDim CFTimeStep(lastCoupon)
            For i = 0 To lastCoupon
                CFTimeStep(i) = (i + 1) * yearsCoupons - offset
            Next
            Dim DFactors() As Double
            ReDim DFactors(lastCoupon)
            For i = 0 To lastCoupon
                ' Factors are chained from the spread vector, which needs at least lastCoupon + 1
                ' entries.
                If i = 0 Then DFactors(i) = (1 + marketYield(i)) ^ CFTimeStep(i)
                If i > 0 Then DFactors(i) = DFactors(i - 1) * (1 + marketYield(i)) ^ (CFTimeStep(i) - CFTimeStep(i - 1))
            Next
            Dim CFPresentValue() As Double
            ReDim CFPresentValue(lastCoupon)
            For i = 0 To lastCoupon
                CFPresentValue(i) = BondInflows(i) * 1.0# / DFactors(i)
                If i = lastCoupon Then CFPresentValue(i) = CFPresentValue(i) + FaceValue * 1.0# / DFactors(i)
            Next
            BondPrice = 0.0#
            For i = 0 To lastCoupon
                BondPrice = BondPrice + CFPresentValue(i)
            Next
            Return BondPrice
        End Function

        ''' <summary>
        ''' Floating-rate note priced like sBonds_CouponBondPrice, except each coupon rate is its
        ''' own reference yield plus a constant spread.
        ''' </summary>
        Public Shared Function sBonds_FloatingRateNotePrice(FaceValue As Double, TimeToMaturity As Double, CouponMarketReferenceYieldVector() As Double, CouponSpreadYield As Double, YearsBetweenCoupons As Double, MarketForwardYieldForEachCouponVector() As Double) As Object
            Dim BondPrice As Double
            Dim BondInflows() As Double
            Dim CFInflows() As Double
            Dim FV As Double = FaceValue
            Dim spreadYield As Double = CouponSpreadYield
            Dim Maturity As Double = TimeToMaturity
            Dim yearsCoupons As Double = YearsBetweenCoupons
            Dim marketYield() As Double = MarketForwardYieldForEachCouponVector
            Dim CMRYVector() As Double = CouponMarketReferenceYieldVector
            Dim offsetY As Double = YearsBetweenCoupons - sRemainder(TimeToMaturity, YearsBetweenCoupons)
            If offsetY = YearsBetweenCoupons Then offsetY = 0.0#
            Dim offset As Double = offsetY
            Dim lastCoupon As Integer = (Maturity + offset) / yearsCoupons - 1
            ReDim CFInflows(lastCoupon)
            For i = 0 To lastCoupon
                ' E.g. face 100, reference 0.03, spread 0.01 and half-year coupons give 100 × 0.04
                ' × 0.5 = 2. CouponMarketReferenceYieldVector needs at least lastCoupon + 1
                ' entries, like the discount vector.
                CFInflows(i) = FaceValue * (CMRYVector(i) + spreadYield) * yearsCoupons
            Next
            BondInflows = CFInflows
            ' Only the first coupon is trimmed, by the same share as in the fixed-coupon pricer.
            BondInflows(0) = BondInflows(0) * (yearsCoupons - offset) / yearsCoupons
            Dim CFTimeStep() As Double
            ReDim CFTimeStep(lastCoupon)
            For i = 0 To lastCoupon
                CFTimeStep(i) = (i + 1) * yearsCoupons - offset
            Next
            Dim DFactors() As Double
            ReDim DFactors(lastCoupon)
            For i = 0 To lastCoupon
                If i = 0 Then DFactors(i) = (1 + marketYield(i)) ^ CFTimeStep(i)
                If i > 0 Then DFactors(i) = DFactors(i - 1) * (1 + marketYield(i)) ^ (CFTimeStep(i) - CFTimeStep(i - 1))
            Next
            Dim CFPresentValue() As Double
            ReDim CFPresentValue(lastCoupon)
            For i = 0 To lastCoupon
                CFPresentValue(i) = BondInflows(i) * 1.0# / DFactors(i)
                If i = lastCoupon Then CFPresentValue(i) = CFPresentValue(i) + FaceValue * 1.0# / DFactors(i)
            Next
            BondPrice = 0.0#
            For i = 0 To lastCoupon
                BondPrice = BondPrice + CFPresentValue(i)
            Next
            Return BondPrice
        End Function

        ''' <summary>
        ''' Inverse floater priced like sBonds_CouponBondPrice, with a coupon rate that falls as the
        ''' reference yield rises.
        ''' </summary>
        Public Shared Function sBonds_InverseFloaterPrice(FaceValue As Double, TimeToMaturity As Double, CouponMarketReferenceYieldVector() As Double, CouponFixedRate As Double, YearsBetweenCoupons As Double, MarketForwardYieldForEachCouponVector() As Double) As Object
            Dim BondPrice As Double
            Dim BondInflows() As Double
            Dim CFInflows() As Double
            Dim FV As Double = FaceValue
            Dim fixedRate As Double = CouponFixedRate
            Dim Maturity As Double = TimeToMaturity
            Dim yearsCoupons As Double = YearsBetweenCoupons
            Dim marketYield() As Double = MarketForwardYieldForEachCouponVector
            Dim CMRYVector() As Double = CouponMarketReferenceYieldVector
            Dim offsetY As Double = YearsBetweenCoupons - sRemainder(TimeToMaturity, YearsBetweenCoupons)
            If offsetY = YearsBetweenCoupons Then offsetY = 0.0#
            Dim offset As Double = offsetY
            Dim lastCoupon As Integer = (Maturity + offset) / yearsCoupons - 1
            ReDim CFInflows(lastCoupon)
            For i = 0 To lastCoupon
                ' The coupon rate is CouponFixedRate minus the reference yield, floored at 0, e.g.
                ' 0.08 - 0.03 = 0.05, but 0.08 with a reference of 0.10 gives 0, never a negative
                ' coupon.
                CFInflows(i) = FaceValue * Math.Max((fixedRate - CMRYVector(i)), 0.0#) * yearsCoupons
            Next
            BondInflows = CFInflows
            BondInflows(0) = BondInflows(0) * (yearsCoupons - offset) / yearsCoupons
            Dim CFTimeStep() As Double
            ReDim CFTimeStep(lastCoupon)
            For i = 0 To lastCoupon
                CFTimeStep(i) = (i + 1) * yearsCoupons - offset
            Next
            Dim DFactors() As Double
            ReDim DFactors(lastCoupon)
            For i = 0 To lastCoupon
                If i = 0 Then DFactors(i) = (1 + marketYield(i)) ^ CFTimeStep(i)
                If i > 0 Then DFactors(i) = DFactors(i - 1) * (1 + marketYield(i)) ^ (CFTimeStep(i) - CFTimeStep(i - 1))
            Next
            Dim CFPresentValue() As Double
            ReDim CFPresentValue(lastCoupon)
            For i = 0 To lastCoupon
                CFPresentValue(i) = BondInflows(i) * 1.0# / DFactors(i)
                ' Even when every coupon is floored to 0, the price keeps the discounted face
                ' value.
                If i = lastCoupon Then CFPresentValue(i) = CFPresentValue(i) + FaceValue * 1.0# / DFactors(i)
            Next
            BondPrice = 0.0#
            For i = 0 To lastCoupon
                BondPrice = BondPrice + CFPresentValue(i)
            Next
            Return BondPrice
        End Function

        ''' <summary>
        ''' Perpetual bond: the price is one coupon divided by the market yield compounded over one
        ''' coupon interval.
        ''' </summary>
        Public Shared Function sBonds_Consol(FaceValue As Double, CouponRate As Double, YearsBetweenCoupons As Double, MarketYieldRate As Double) As Object
            Dim BondPrice As Double

            ' Holds one coupon payment, rate × face × years between coupons, e.g. 0.05 × 100 × 0.5
            ' = 2.5.
            Dim CouponsPerYear As Double = CouponRate * FaceValue * YearsBetweenCoupons

            ' E.g. MarketYieldRate 0.04 with half-year coupons gives 1.04^0.5 - 1 ≈ 0.019804.
            Dim RatePerCoupon As Double = (1 + MarketYieldRate) ^ (YearsBetweenCoupons) - 1

            BondPrice = 0.0#
            ' E.g. 2.5 / 0.019804 ≈ 126.24. A MarketYieldRate of 0 makes the divisor 0, and Double
            ' division then returns infinity rather than raising.
            BondPrice = CouponsPerYear / RatePerCoupon
            Return BondPrice
        End Function
#End Region

#Region "FuturesForwards"
        Public Shared Function sFutures_ForwardPrice(AssetPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double) As Object
            Dim FuturesPrice As Double
            Dim S As Double = AssetPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity

            FuturesPrice = 0.0#
            ' Continuous compounding, e.g. S 100, R 0.05, T 1 gives 100 × e^0.05 ≈ 105.13.
            FuturesPrice = S * Math.Exp(R * T)
            Return FuturesPrice
        End Function

        Public Shared Function sFutures_CurrencyForwardPrice(ExchangeRate_DomesticForeign As Double, DomesticRiskFreeRate As Double, ForeignRiskFreeRate As Double, TimeToMaturity As Double) As Object
            Dim ForwardPrice As Double
            Dim S As Double = ExchangeRate_DomesticForeign
            Dim Rd As Double = DomesticRiskFreeRate
            Dim T As Double = TimeToMaturity
            Dim Rf As Double = ForeignRiskFreeRate

            ForwardPrice = 0.0#
            ' Ratio of annually compounded domestic and foreign rates over T years. E.g. 1.10 with 3%
            ' and 1% gives 1.1218 for one year.
            ForwardPrice = S * ((1 + Rd) / (1 + Rf)) ^ T
            Return ForwardPrice
        End Function

        Public Shared Function sFutures_ForwardPriceIncomePresentValue(AssetPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double, PresentValueStorageCosts As Double, PresentValueIncome As Double) As Object
            Dim ForwardPrice As Double
            Dim S As Double = AssetPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity
            Dim U As Double = PresentValueStorageCosts
            Dim J As Double = PresentValueIncome

            ForwardPrice = 0.0#
            ' Income already in present-value terms lowers the spot and storage costs raise it
            ' before carrying at the continuous rate, e.g. S 100, J 2, U 1, R 0.05, T 1 gives 99 ×
            ' e^0.05 ≈ 104.08.
            ForwardPrice = Math.Exp(R * T) * (S - J + U)
            Return ForwardPrice

        End Function

        Public Shared Function sFutures_ForwardPriceIncomeYield(AssetPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double, IncomeYield As Double) As Object
            Dim ForwardPrice As Double
            Dim S As Double = AssetPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity
            Dim Q As Double = IncomeYield

            ForwardPrice = 0.0#
            ' The income yield Q offsets the carry rate, e.g. S 100, R 0.05, Q 0.02, T 1 gives 100
            ' × e^0.03 ≈ 103.05.
            ForwardPrice = S * Math.Exp((R - Q) * T)
            Return ForwardPrice
        End Function

        Public Shared Function sFutures_ForwardValuation(AgreedForwardPrice As Double, AssetPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double, Optional IsLong As Object = 8348712389471288784) As Object
            Dim ForwardPortfolioValue As Double
            ' An omitted IsLong defaults to the long side; the comparison of this Object with
            ' False below is late-bound under Option Strict Off.
            If sIsMissing(IsLong) = True Then IsLong = True
            Dim K As Double = AgreedForwardPrice
            Dim S As Double = AssetPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity

            ForwardPortfolioValue = 0.0#
            ' Spot minus the agreed price discounted to today, e.g. S 100, K 100, R 0.05, T 1
            ' gives 100 - 95.12 ≈ 4.88 for the long side and -4.88 for the short.
            ForwardPortfolioValue = S - K * Math.Exp(-R * T)
            If IsLong = False Then ForwardPortfolioValue = -ForwardPortfolioValue
            Return ForwardPortfolioValue
        End Function


        Public Shared Function sFutures_ForwardValuationIncomeYield(AgreedForwardPrice As Double, AssetPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double, IncomeYield As Double, Optional IsLong As Object = 8348712389471288784) As Object
            Dim ForwardPortfolioValue As Double
            If sIsMissing(IsLong) = True Then IsLong = True
            Dim K As Double = AgreedForwardPrice
            Dim S As Double = AssetPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity
            Dim q As Double = IncomeYield

            ForwardPortfolioValue = 0.0#
            ' Both legs are discounted: the asset by its income yield and the agreed price by the
            ' risk-free rate.
            ForwardPortfolioValue = S * Math.Exp(-q * T) - K * Math.Exp(-R * T)
            If IsLong = False Then ForwardPortfolioValue = -ForwardPortfolioValue
            Return ForwardPortfolioValue
        End Function

        Public Shared Function sFutures_ForwardValuationAgreedVsCurrent(AgreedForwardPrice As Double, CurrentForwardPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double, Optional IsLong As Object = 8348712389471288784) As Object
            Dim ForwardPortfolioValue As Double
            If sIsMissing(IsLong) = True Then IsLong = True
            Dim CurF As Double = CurrentForwardPrice
            Dim K As Double = AgreedForwardPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity

            ForwardPortfolioValue = 0.0#
            ' The gap between current and agreed forward prices is settled at maturity, so it is
            ' discounted once, e.g. (105 - 102) × e^-0.05 ≈ 2.85 for R 0.05 and T 1.
            ForwardPortfolioValue = (CurF - K) * Math.Exp(-R * T)
            If IsLong = False Then ForwardPortfolioValue = -ForwardPortfolioValue
            Return ForwardPortfolioValue
        End Function

        Public Shared Function sFutures_ForwardValuationIncomePresentValue(AgreedForwardPrice As Double, AssetPrice As Double, RiskFreeRate As Double, TimeToMaturity As Double, PresentValueIncome As Double, Optional IsLong As Object = 8348712389471288784) As Object
            Dim ForwardPortfolioValue As Double
            If sIsMissing(IsLong) = True Then IsLong = True
            Dim K As Double = AgreedForwardPrice
            Dim S As Double = AssetPrice
            Dim R As Double = RiskFreeRate
            Dim T As Double = TimeToMaturity
            Dim I As Double = PresentValueIncome

            ForwardPortfolioValue = 0.0#
            ' The present value of income is subtracted from the spot before the discounted agreed
            ' price is.
            ForwardPortfolioValue = S - I - K * Math.Exp(-R * T)
            If IsLong = False Then ForwardPortfolioValue = -ForwardPortfolioValue
            Return ForwardPortfolioValue
        End Function


        Public Shared Function sFutures_ForwardRateAgreementValuation(Notional As Double, AgreedForwardRate_FirstToFinalMaturity As Double, CurrentForwardRate_FirstToFinalMaturity As Double, DaysToFirstMaturity As Double, DaysToFinalMaturity As Double, RiskFreeContinuousRate_TodayToFinalMaturity As Double, Optional IsReceivingFloatingPayingFixed As Object = 8348712389471288784) As Object
            Dim ForwardRateAgreementPrice As Double
            If sIsMissing(IsReceivingFloatingPayingFixed) = True Then IsReceivingFloatingPayingFixed = True
            Dim L As Double = Notional
            Dim Rk As Double = AgreedForwardRate_FirstToFinalMaturity
            Dim ReF As Double = CurrentForwardRate_FirstToFinalMaturity
            Dim Rf As Double = RiskFreeContinuousRate_TodayToFinalMaturity
            ' Day counts are turned into years on a 360-day basis.
            Dim T1 As Double = DaysToFirstMaturity / 360
            Dim T2 As Double = DaysToFinalMaturity / 360

            ForwardRateAgreementPrice = 0.0#
            ' Rate gap × notional × accrual period, discounted from the final maturity at a
            ' continuous rate, e.g. 1,000,000 × (0.045 - 0.04) × (180 - 90) / 360 × e^(-0.05 ×
            ' 0.5) ≈ 1219.14 when receiving floating.
            ForwardRateAgreementPrice = L * (ReF - Rk) * (T2 - T1) * Math.Exp(-Rf * T2)
            ' Paying floating and receiving fixed takes the opposite sign.
            If IsReceivingFloatingPayingFixed = False Then ForwardRateAgreementPrice = -ForwardRateAgreementPrice


            Return ForwardRateAgreementPrice
        End Function

        Public Shared Function sFutures_EurodollarFutureProfit(NumberOfContracts As Double, AgreedForwardRate As Double, CurrentForwardRate As Double, Optional IsLong As Object = 8348712389471288784) As Object
            Dim EurodollarPriceProfit As Double
            If sIsMissing(IsLong) = True Then IsLong = True
            Dim fOpen As Double = NumberOfContracts
            Dim F_T As Double = AgreedForwardRate
            Dim currentF_T As Double = CurrentForwardRate

            EurodollarPriceProfit = 0.0#
            ' Rates are decimals, so × 10000 turns their difference into basis points; e.g. 10
            ' contracts with agreed 0.05 and current 0.048 give 20 basis points × 25 × 10 = 5000
            ' for the long side.
            EurodollarPriceProfit = fOpen * (F_T - currentF_T) * 10000.0# * 25 ' 25$ of profit/loss for every 1/100th percent
            If IsLong = False Then EurodollarPriceProfit = -EurodollarPriceProfit
            Return EurodollarPriceProfit
        End Function

        ''' <summary>
        ''' Quoted futures price from the CTD bond. The bond's full price, less the coupons paid
        ''' before the futures maturity, is carried to that maturity; a coupon share is then removed
        ''' and the result is divided by the conversion factor.
        ''' </summary>
        Public Shared Function sFutures_FuturesPriceTBond(FutureDaysToMaturity As Double, RiskFreeRate As Double, CTDConversionFactor As Double, CTDDaysFromPreviousCoupon As Double, CTDDaysBetweenNextCouponAndFutureMaturity As Double, CTDDaysBetweenCoupons As Double, CTDCurrentQuotedPrice As Double, CTDYield As Double, CTDFaceValue As Double) As Object
            Dim FuturesPriceTBond As Double
            Dim TF As Double = FutureDaysToMaturity
            Dim R As Double = RiskFreeRate
            Dim L As Double = CTDConversionFactor
            Dim t_next As Double = CTDDaysFromPreviousCoupon
            Dim tNextF As Double = CTDDaysBetweenNextCouponAndFutureMaturity 'how far is the future expiry date from the next coupon
            Dim tC As Double = CTDDaysBetweenCoupons ' typically 6 months when coupons are semi-annual
            Dim QPrice As Double = CTDCurrentQuotedPrice
            Dim y As Double = CTDYield
            Dim C As Double = CTDFaceValue
            Dim FVvalue As Double
            Dim iter As Integer

            ' E.g. face 100, yield 0.06 and tC 180 give a coupon of 3.
            FVvalue = C * y * tC / 360 ' coupon value
            ' E.g. quoted 110 with 60 of 180 days elapsed adds 3 × 60 / 180 = 1, giving 111.
            Dim Pprim As Double = QPrice + FVvalue * t_next / tC ' full price of the bond = quoted price + part earned of the next coupon
            Dim CFcontr As Double = 0.0# 'smallest cash flow concurred
            iter = 1
            ' iter × tC - t_next is the number of days from today to the iter-th coming coupon.
            ' Coupons up to the futures maturity are discounted continuously and summed; e.g. tC
            ' 180, t_next 60 and TF 200 count only the coupon at day 120. The iter limit stops the
            ' loop after 9999 coupons.
            Do While iter * tC - t_next <= TF And iter < 10000
                CFcontr = CFcontr + FVvalue * Math.Exp(-R * (iter * tC - t_next) / 360)
                iter = iter + 1
            Loop

            ' The full price net of those coupons, carried forward to the futures maturity at the
            ' continuous rate.
            Dim Fprim As Double = (Pprim - CFcontr) * Math.Exp(R * TF / 360)

            ' The coupon scaled by sRemainder(TF + t_next, tC) / tC is taken off the carried price
            ' before dividing by the conversion factor L.
            Dim CFNext As Double = FVvalue * sRemainder(TF + t_next, tC) / tC
            FuturesPriceTBond = 0.0#
            FuturesPriceTBond = (Fprim - CFNext) / (L)
            Return FuturesPriceTBond
        End Function


        ''' <summary>
        ''' Repeats the steps of sFutures_FuturesPriceTBond and subtracts AgreedFuturesPrice, so the
        ''' result is the undiscounted gap between the computed and agreed quoted futures prices,
        ''' with no side flag.
        ''' </summary>
        Public Shared Function sFutures_FuturesValuationTBond(AgreedFuturesPrice As Double, FutureDaysToMaturity As Double, RiskFreeRate As Double, CTDConversionFactor As Double, CTDDaysFromPreviousCoupon As Double, CTDDaysBetweenNextCouponAndFutureMaturity As Double, CTDDaysBetweenCoupons As Double, CTDCurrentQuotedPrice As Double, CTDYield As Double, CTDFaceValue As Double) As Object
            Dim FuturesPriceTBond As Double
            Dim FUT As Double = AgreedFuturesPrice
            Dim TF As Double = FutureDaysToMaturity
            Dim R As Double = RiskFreeRate
            Dim L As Double = CTDConversionFactor
            Dim t_next As Double = CTDDaysFromPreviousCoupon
            Dim tNextF As Double = CTDDaysBetweenNextCouponAndFutureMaturity 'how far is the future expiry date from the next coupon
            Dim tC As Double = CTDDaysBetweenCoupons ' typically 6 months when coupons are semi-annual
            Dim QPrice As Double = CTDCurrentQuotedPrice
            Dim y As Double = CTDYield
            Dim C As Double = CTDFaceValue
            Dim FVvalue As Double
            Dim iter As Integer

            FVvalue = C * y * tC / 360 ' coupon value
            Dim Pprim As Double = QPrice + FVvalue * t_next / tC ' full price of the bond = quoted price + part earned of the next coupon
            Dim CFcontr As Double = 0.0# 'smallest cash flow concurred
            iter = 1
            Do While iter * tC - t_next <= TF And iter < 10000
                CFcontr = CFcontr + FVvalue * Math.Exp(-R * (iter * tC - t_next) / 360)
                iter = iter + 1
            Loop

            Dim Fprim As Double = (Pprim - CFcontr) * Math.Exp(R * TF / 360)

            Dim CFNext As Double = FVvalue * sRemainder(TF + t_next, tC) / tC
            FuturesPriceTBond = 0.0#
            ' A positive result means the computed quoted price is above the agreed one.
            FuturesPriceTBond = (Fprim - CFNext) / (L) - AgreedFuturesPrice
            Return FuturesPriceTBond
        End Function

#End Region

    End Class


End Class
