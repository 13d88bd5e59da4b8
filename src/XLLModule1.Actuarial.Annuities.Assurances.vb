' Shared worksheet functions build age-indexed single-column arrays with globalLastAgeIndex + 1
' rows, and use them to value annuities, assurances and social security projections. The dummy,
' age and value helpers mark a future event or age on a column that is shifted so that row 0 is
' the current age. sActuarialAccruedinterestForecastVector turns a column of yearly rates into
' cumulative growth factors, and the social security projections scale those factors by
' sActuarialSalaryPurchasingPowerFactor. The annuity and assurance functions read a forward-rate
' column where row t-1 holds the rate for year t, and weight each year by the columns that
' sActuarialnpxForecastVector or sActuarialqxnpxForecastVector return. Each CashFlows variant lays
' out the per-year terms whose discounted column sums to the matching Liability result.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer
#Region "Actuarial Module"

#Region "Dummy Forecast and Dummy Vector"
        ''' <summary>
        ''' Builds an indicator column that holds begin before age xevent and 1 - begin from xevent
        ''' on, then shifts it so row 0 is age xnow. Rows past the table end repeat the last age's
        ''' value. For example, with begin = 1, xevent = 65 and xnow = 30, rows 0 to 34 are 1 and
        ''' row 35 onward is 0. xnow must lie in 0..globalLastAgeIndex, or an index goes negative.
        ''' </summary>
        Public Shared Function sActuarialdummyForecastVector(ByVal xnow As Integer, ByVal xevent As Integer, ByVal begin As Integer)
            Dim Vector(globalLastAgeIndex, 0) As Object
            Dim x As Integer
            Dim y As Integer
            Dim vectorbase(globalLastAgeIndex, 0) As Object

            For x = 0 To xevent - 1
                vectorbase(x, 0) = begin * 1
            Next
            For x = xevent To globalLastAgeIndex
                vectorbase(x, 0) = 1 - begin * 1
            Next

            y = globalLastAgeIndex - xnow
            For x = 0 To y
                Vector(x, 0) = vectorbase(x + xnow, 0)
            Next
            For x = y + 1 To globalLastAgeIndex
                ' y + xnow is globalLastAgeIndex, so every overflow row copies the final age's
                ' entry.
                Vector(x, 0) = vectorbase(y + xnow, 0)
            Next

            Return Vector
        End Function


        ''' <summary>
        ''' Same indicator as sActuarialdummyForecastVector, but not shifted, so row x is age x.
        ''' </summary>
        Public Shared Function sActuarialdummyVector(ByVal xevent As Integer, ByVal begin As Integer)
            Dim Vector(globalLastAgeIndex, 0) As Object
            Dim x As Integer
            Dim vectorbase(globalLastAgeIndex, 0) As Object

            For x = 0 To xevent - 1
                Vector(x, 0) = begin * 1
            Next
            For x = xevent To globalLastAgeIndex
                Vector(x, 0) = 1 - begin * 1
            Next

            Return Vector
        End Function

        ''' <summary>
        ''' Row x holds the age x as a Double.
        ''' </summary>
        Public Shared Function sActuarialx()
            Dim Vector(globalLastAgeIndex, 0) As Double
            Dim x As Integer

            For x = 0 To globalLastAgeIndex
                Vector(x, 0) = x
            Next

            Return Vector
        End Function

        ''' <summary>
        ''' Row i holds age x + i. The second loop continues the count past the table end instead of
        ''' stopping at globalLastAgeIndex. For example, with x = 30 and a last index of 100, the
        ''' rows run 30..100 and then 101..130.
        ''' </summary>
        Public Shared Function sActuarialxForecastVector(ByVal x As Integer)
            Dim Vector(globalLastAgeIndex, 0) As Object
            Dim vectorbase(globalLastAgeIndex, 0) As Object
            Dim y As Integer
            Dim i As Integer

            y = globalLastAgeIndex - x

            For i = 0 To y
                Vector(i, 0) = sActuarialx()(i + x, 0)
            Next
            For i = y + 1 To globalLastAgeIndex
                Vector(i, 0) = sActuarialx()(y + x, 0) + i - y

            Next

            Return Vector
        End Function

        ''' <summary>
        ''' Puts value on the single row whose projected age equals xevent, which is row xevent -
        ''' xnow, and 0 everywhere else. If xevent is below xnow, no row matches and the column is
        ''' all zeros.
        ''' </summary>
        Public Shared Function sActuarialvalueForecastVector(ByVal xnow As Integer, ByVal xevent As Integer, ByVal value As Double)
            Dim Vector(globalLastAgeIndex, 0) As Object
            Dim x As Integer
            Dim basevector As Object

            basevector = sActuarialxForecastVector(xnow)

            For x = 0 To globalLastAgeIndex
                If basevector(x, 0) = xevent Then Vector(x, 0) = value Else Vector(x, 0) = 0
            Next

            Return Vector
        End Function

#End Region


#Region "Actuarial CF CURRENT"


        ''' <summary>
        ''' Returns a new column of running products: row k is (1 + r0)(1 + r1)...(1 + rk). For
        ''' example, rates 0.02 and 0.03 give 1.02 and then 1.0506. Row 0 already includes one year
        ''' of growth.
        ''' </summary>
        Public Shared Function sActuarialAccruedinterestForecastVector(ByVal yieldVector As Object(,))
            Dim forwardVector As Object

            forwardVector = yieldVector
            Dim x As Integer
            Dim xmax As Integer

            xmax = UBound(forwardVector)
            Dim forwardVectorInternal(xmax, 0) As Object

            forwardVectorInternal(0, 0) = forwardVector(0, 0) + 1

            For x = 1 To xmax
                forwardVectorInternal(x, 0) = forwardVectorInternal(x - 1, 0) * (1 + forwardVector(x, 0))
            Next

            Return forwardVectorInternal
        End Function

        Public Shared Function sActuarialAnnuityCertainPresentValue(ByVal ForwardVector(,) As Object, ByVal n As Integer, Optional ByVal PaymentEndOfYear As Object = 8348712389471288784L, Optional ByVal AnnuityGrowthRate As Object = 8348712389471288784L)
            Dim AnnuityValue As Double = 0
            Dim t As Integer
            Dim r As Double
            Dim fwd As Object
            Dim v As Double = 0

            ' When sIsMissing flags an optional argument, timing defaults to end of year and
            ' growth to 0. If PaymentEndOfYear matches neither True nor False, both branches are
            ' skipped and 0 is returned.
            If sIsMissing(PaymentEndOfYear) Then PaymentEndOfYear = True
            fwd = ForwardVector
            v = 0
            If sIsMissing(AnnuityGrowthRate) Then AnnuityGrowthRate = 0
            r = AnnuityGrowthRate

            ' Works backwards: add the year-t payment (1 + r)^t, then discount one year by
            ' fwd(t-1). The result is the sum of the payments, each discounted by the rates of
            ' years 1..t. With a flat 5%, r = 0 and n = 2: t=2 gives 1/1.05 = 0.95238, and t=1
            ' gives (0.95238 + 1)/1.05 = 1.85941.
            If PaymentEndOfYear = True Then
                For t = n To 1 Step -1
                    AnnuityValue = (AnnuityValue + (1 * ((1 + r) ^ (t))))
                    AnnuityValue = (AnnuityValue / (1 + fwd(t - 1, 0)))
                Next
            End If

            ' Payments of (1 + r)^(t-1) at the start of each year are discounted only t-1 times.
            ' With a flat 5%, r = 0 and n = 2: t=2 gives 1, and t=1 gives 1/1.05 + 1 = 1.95238.
            If PaymentEndOfYear = False Then
                For t = n To 1 Step -1
                    AnnuityValue = ((AnnuityValue / (1 + fwd(t - 1, 0))) + (1 * ((1 + r) ^ ((t) - 1))))
                Next
            End If
            Return AnnuityValue
        End Function
        '=-sActuarialAnnuityCertainPresentValue($C$14:$C$55,C$8,$C$12,$C$13)
        Public Shared Function sActuarialAnnuityCertainFutureValue(ByVal ForwardVector(,) As Object, ByVal n As Integer, Optional ByVal PaymentEndOfYear As Object = 8348712389471288784L, Optional ByVal AnnuityGrowthRate As Object = 8348712389471288784L)
            Dim AnnuityValue As Double = 0
            Dim t As Integer
            Dim r As Double 'constant r
            Dim fwd As Object
            Dim v As Double = 0
            ' Same defaults and the same fall-through to 0 as the present value.
            If sIsMissing(PaymentEndOfYear) Then PaymentEndOfYear = True
            fwd = ForwardVector
            v = 0
            If sIsMissing(AnnuityGrowthRate) Then AnnuityGrowthRate = 0
            r = AnnuityGrowthRate

            ' Accumulates forward: the balance grows by year t's rate and then payment (1 + r)^t
            ' is added. fwd(0) therefore multiplies a zero balance and has no effect. With a flat
            ' 5%, r = 0 and n = 2: 1, then 1 * 1.05 + 1 = 2.05.
            If PaymentEndOfYear = True Then
                For t = 1 To n : AnnuityValue = ((AnnuityValue * (1 + fwd(t - 1, 0))) + (1 * ((1 + r) ^ (t)))) : Next
            End If

            ' Each payment is deposited before that year's growth. With a flat 5%, r = 0 and n =
            ' 2: 1.05, then (1.05 + 1) * 1.05 = 2.1525.
            If PaymentEndOfYear = False Then
                For t = 1 To n : AnnuityValue = (AnnuityValue + (1 * ((1 + r) ^ ((t) - 1)))) * (1 + fwd(t - 1, 0)) : Next
            End If
            Return AnnuityValue
        End Function

        '=-sActuarialAnnuityCertainPresentValue($C$14:$C$55,C$8,$C$12,$C$13)
        '=-sActuarialAnnuityCertainFutureValue(C14:C55, C6, $C$12, $C$13)


        Public Shared Function sActuarialAnnuityLiability(ByVal ForwardVector(,) As Object, ByVal TableNormalLife As Object, ByVal Age As Integer, ByVal n As Integer, Optional ByVal PaymentEndOfYear As Object = 8348712389471288784L, Optional ByVal AnnuityGrowthRate As Object = 8348712389471288784L)
            ' Like the present value of an annuity certain, except each payment is multiplied by
            ' row t-1 of the sActuarialnpxForecastVector column for TableNormalLife and Age.
            Dim AnnuityValue As Double = 0
            Dim t As Integer
            Dim r As Double
            Dim nPx As Object
            Dim fwd As Object
            Dim v As Double = 0

            nPx = sActuarialnpxForecastVector(TableNormalLife, Age)
            If sIsMissing(PaymentEndOfYear) Then PaymentEndOfYear = True
            fwd = ForwardVector
            v = 0
            If sIsMissing(AnnuityGrowthRate) Then AnnuityGrowthRate = 0
            r = AnnuityGrowthRate

            ' The result is the sum over t = 1..n of nPx(t-1) * (1 + r)^t, discounted by the rates
            ' of years 1..t.
            If PaymentEndOfYear = True Then
                For t = n To 1 Step -1
                    AnnuityValue = (AnnuityValue + (1 * nPx(t - 1, 0) * ((1 + r) ^ (t))))
                    AnnuityValue = (AnnuityValue / (1 + fwd(t - 1, 0)))
                Next
            End If

            ' The start-of-year case pays a fixed 1 at time 0, which is added after the loop. The
            ' later payments at times 1..n-1 carry weight nPx(t-1) and growth (1 + r)^t. With n =
            ' 2, a flat 5%, r = 0 and nPx(0) = 0.99: 0.99/1.05 + 1 = 1.942857. With n = 1, the
            ' result is exactly 1.
            If PaymentEndOfYear = False Then
                For t = n - 1 To 1 Step -1
                    AnnuityValue = ((AnnuityValue + (1 * nPx(t - 1, 0) * ((1 + r) ^ (t)))) / (1 + fwd(t - 1, 0)))
                Next
                AnnuityValue = (AnnuityValue + 1)
            End If
            Return AnnuityValue
        End Function

        ''' <summary>
        ''' Returns an n-by-3 table of the sActuarialAnnuityLiability terms. Column 0 is the growth
        ''' factor, column 1 is that factor weighted by nPx, and column 2 is the discounted term.
        ''' Column 2 sums to sActuarialAnnuityLiability for the same inputs.
        ''' </summary>
        Public Shared Function sActuarialAnnuityCashFlows(ByVal ForwardVector(,) As Object, ByVal TableNormalLife As Object, ByVal Age As Integer, ByVal n As Integer, Optional ByVal PaymentEndOfYear As Object = 8348712389471288784L, Optional ByVal AnnuityGrowthRate As Object = 8348712389471288784L)
            Dim t As Integer
            Dim nPx As Object
            Dim fwd As Object
            Dim v(n - 1) As Double
            Dim v0 As Double
            Dim s As Double
            Dim r As Double
            Dim cf(n - 1, 2) As Object
            Dim AnnuityValue As Double = 0

            nPx = sActuarialnpxForecastVector(TableNormalLife, Age)
            If sIsMissing(PaymentEndOfYear) Then PaymentEndOfYear = True
            fwd = ForwardVector
            v0 = 0
            If sIsMissing(AnnuityGrowthRate) Then AnnuityGrowthRate = 0
            r = AnnuityGrowthRate

            ' v(t-1) = 1 / ((1 + fwd(0))...(1 + fwd(t-1))), the discount factor to the end of year
            ' t. It is computed once so that each row needs a single multiplication.
            s = 1
            For t = 1 To n
                s = s * (1 + fwd(t - 1, 0))
                v(t - 1) = 1 / s
            Next

            If PaymentEndOfYear = True Then
                For t = n To 1 Step -1
                    cf(t - 1, 0) = (1 + r) ^ (t)
                    cf(t - 1, 1) = nPx(t - 1, 0) * cf(t - 1, 0)
                    cf(t - 1, 2) = cf(t - 1, 1) * v(t - 1)
                Next
            End If

            ' Row t (t >= 1) holds the time-t payment discounted by v(t-1). Row 0 is the
            ' undiscounted time-0 payment, which mirrors the + 1 in sActuarialAnnuityLiability.
            ' With any other PaymentEndOfYear value, the table stays empty.
            If PaymentEndOfYear = False Then
                For t = n - 1 To 1 Step -1
                    cf((t), 0) = (1 + r) ^ (t)
                    cf(t, 1) = nPx(t - 1, 0) * cf(t, 0)
                    cf(t, 2) = cf(t, 1) * v(t - 1)
                Next
                cf(0, 0) = 1
                cf(0, 1) = 1
                cf(0, 2) = 1
            End If

            Return cf
        End Function

        '=sActuarialAnnuityLiability($C$14:$C$55,$C$9,C$8,$C$6,$C$12,$C$13)

        ' '=sActuarialAssuranceLiability($C$14:$C$55,$C$9,$C$7,$C$6)
        Public Shared Function sActuarialAssuranceLiability(ByVal ForwardVector(,) As Object, ByVal TableNormalLife As Object, ByVal Age As Integer, ByVal n As Integer)
            'sActuarialAssuranceLiability(ficha Forecast,tabela MNfinal, age in the beginning -x, no of periods)
            Dim AssuranceValue As Double = 0
            ' The result is the sum over t = 1..n of nqx(t-1), each discounted by the rates of
            ' years 1..t. The unit benefit is paid at the end of year t. With a flat 5%, n = 2,
            ' nqx(0) = 0.01 and nqx(1) = 0.012: t=2 gives 0.011429, and t=1 gives (0.011429 +
            ' 0.01)/1.05 = 0.020408.
            Dim t As Integer
            Dim r As Double
            Dim nqx As Object
            Dim fwd As Object
            Dim v As Double = 0

            nqx = sActuarialqxnpxForecastVector(TableNormalLife, Age)
            fwd = ForwardVector
            v = 0

            For t = n To 1 Step -1
                AssuranceValue = (AssuranceValue + (1 * nqx(t - 1, 0)))
                AssuranceValue = (AssuranceValue / (1 + fwd(t - 1, 0)))
            Next

            Return AssuranceValue
        End Function

        '=(C45*(1+$C$51)+D45)/(1+C44)
        Public Shared Function sActuarialAssuranceCashFlows(ByVal ForwardVector(,) As Object, ByVal TableNormalLife As Object, ByVal Age As Integer, ByVal n As Integer)
            'sActuarialAssuranceCashFlows(ficha Forecast,tabela MNfinal, age in the beginning -x, no of periods)
            Dim t As Integer
            ' Same three-column layout as sActuarialAnnuityCashFlows, with a benefit of 1 in
            ' column 0. Column 2 sums to sActuarialAssuranceLiability for the same inputs.
            Dim nqx As Object
            Dim fwd As Object
            Dim v(n - 1) As Double
            Dim v0 As Double
            Dim s As Double
            Dim r As Double
            Dim cf(n - 1, 2) As Object

            nqx = sActuarialqxnpxForecastVector(TableNormalLife, Age)
            fwd = ForwardVector
            v0 = 0

            s = 1
            For t = 1 To n
                s = s * (1 + fwd(t - 1, 0))
                v(t - 1) = 1 / s
            Next

            For t = n To 1 Step -1
                cf(t - 1, 0) = 1
                cf(t - 1, 1) = nqx(t - 1, 0) * cf(t - 1, 0)
                cf(t - 1, 2) = cf(t - 1, 1) * v(t - 1)
            Next

            Return cf
        End Function

#End Region

#Region "Actuarial SS Forecast"

        '/* Teacher Actuarial*/
        Public Shared Function sActuarialSalaryPurchasingPowerFactor(ByVal Inflation As Double)
            ' Averages the twelve monthly factors (1 + j)^-k for k = 0..11, where j is the monthly
            ' rate equivalent to the annual inflation. At 12% inflation, j ≈ 0.009489 and K ≈
            ' 0.9499. Zero inflation takes its own branch, because the formula would divide 0 by
            ' 0.
            Dim Kfactor As Double
            Dim monthlyji As Double
            Dim inf As Double

            inf = Inflation
            If inf = 0 Then
                Kfactor = 1
            Else
                monthlyji = (1 + inf) ^ (1 / 12) - 1
                Kfactor = (1 + monthlyji) * ((1 - (1 + monthlyji) ^ (-12)) / (12 * monthlyji))
            End If

            Return Kfactor
        End Function

        Public Shared Function sActuarialSocialSecurityConstantGrowthForecastVector(ByVal CurrentValueSocialSecurity As Double, ByVal SocialSecurityExpectedRealGrowthConstant As Double, ByVal Inflation As Double)
            Dim ForwardVector(globalLastAgeIndex, 0) As Object
            Dim value As Double
            Dim x As Integer
            Dim i As Double

            ' Row x is CurrentValueSocialSecurity * K times the cumulative growth through year x.
            ' Row 0 already includes one year of growth. For example, with 1000, K = 0.95 and 2%
            ' growth, the first rows are 969 and 988.38.
            Dim vectorsi = sActuarialAccruedinterestForecastVector(sActuarialikVector(SocialSecurityExpectedRealGrowthConstant))
            value = sActuarialSalaryPurchasingPowerFactor(Inflation)

            For x = 0 To globalLastAgeIndex
                ForwardVector(x, 0) = ((CurrentValueSocialSecurity * value) * vectorsi(x, 0))
            Next
            Return ForwardVector
        End Function

        Public Shared Function sActuarialSocialSecurityVectorGrowthForecastVector(ByVal CurrentValueSocialSecurity As Double, ByVal SocialSecurityExpectedRealGrowthVector As Object, ByVal Inflation As Double)
            Dim ForwardVector(globalLastAgeIndex, 0) As Object
            Dim value As Double
            Dim x As Integer


            value = sActuarialSalaryPurchasingPowerFactor(Inflation)

            ' The caller's growth column must have at least globalLastAgeIndex + 1 rows, because
            ' the loop reads every row up to that index.
            Dim vectorsi = sActuarialAccruedinterestForecastVector(SocialSecurityExpectedRealGrowthVector) ''a(n+1)

            For x = 0 To globalLastAgeIndex
                ForwardVector(x, 0) = ((CurrentValueSocialSecurity * value) * vectorsi(x, 0))
            Next
            Return ForwardVector
        End Function

#End Region


#End Region
    End Class
End Class
