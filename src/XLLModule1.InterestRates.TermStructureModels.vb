' Prices zero-coupon bonds and cash-flow instruments, simulates one step of short or forward
' rates, and calibrates parameters for five term-structure models: Vasicek, CIR, Svensson,
' Nelson-Siegel and HJM. Each model is a group of shared functions, and no state is kept between
' calls. In each group the PRICES function discounts every nonzero cash flow at a positive time
' with the model's spot yield. For Vasicek, CIR and HJM that yield is −ln(P)/t from the model's
' bond price, while Svensson and Nelson-Siegel compute the yield in closed form and derive the
' bond price from it. The HJM bond price comes from stepping the forward curve repeatedly through
' the HJM RAND step, and the FIT functions fit through Excel's LINEST (Vasicek), an
' Extreme.Statistics regression (CIR) or SAFEExtreme calls (Svensson, Nelson-Siegel).
Option Explicit On

Imports System.Math
Imports System.Runtime.InteropServices
Imports AddinExpress.XL
Imports AddinExpress.MSO

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

#Region "mXLL03 - InterestRates.Vasicek"

        ''' <summary>
        ''' Closed-form Vasicek bond price exp(A − B·r), with B = (1 − e^(−k·t))/k and A built from
        ''' the drift constant k·l and the variance s². Worked example: k = 0.5, l = 0.05, s = 0.01,
        ''' r = 0.03 and t = 1 give B ≈ 0.78694, A ≈ −0.010641 and a price of exp(−0.034249) ≈
        ''' 0.96633. At t = 0 both B and A are zero, so the price is 1. A k of 0 divides by zero.
        ''' </summary>
        Public Shared Function sInterestRatesVasicek_PriceZeroCouponBond( _
                                    ByVal SpeedOfMeanReversion As Double, _
                                    ByVal LongTermInterestRate As Double, _
                                    ByVal Volatility As Double, _
                                    ByVal CurrentShortTermInterestRate As Double, _
                                    ByVal TimeToMaturity As Double _
                                    ) As Double

            ' http://www.investopedia.com/articles/fixedincome/10/vasicek-interest.asp

            Dim k As Double = SpeedOfMeanReversion
            Dim l As Double = LongTermInterestRate
            '
            Dim d As Double = k
            ' c is the drift constant k·l, so the drift reads c − d·r with d the reversion speed;
            ' the A term below uses c·d = k²·l.
            Dim c As Double = k * l
            '
            Dim r As Double = CurrentShortTermInterestRate
            Dim s As Double = Volatility
            Dim t As Double = TimeToMaturity
            '
            Dim B_ As Double = 1.0 / d * (1.0 - Exp(-d * t))
            ' For k > 0, B − t is zero or negative, so this term carries the pull toward l, and
            ' −s²·B²/(4k) is the convexity term. Volatility enters only through s², so its sign
            ' has no effect.
            Dim A_ As Double = 1.0 / d ^ 2 * (B_ - t) * (c * d - 0.5 * s ^ 2) - 0.25 / d * s ^ 2 * B_ ^ 2

            Return Exp(A_ - B_ * r)
        End Function
        ''' <summary>
        ''' Treats each row of InstrumentCashFlows as one instrument and sums each cash flow times
        ''' the discount factor for its time. TimeCashFlows is read at the same (row, column)
        ''' positions, so it must be at least as large in both dimensions. Zero cash flows and
        ''' non-positive times are skipped, which lets rows of different length be padded with
        ''' zeros. Example: flows {5, 105} at times {1, 2} price as 5·P(1) + 105·P(2).
        ''' </summary>
        Public Shared Function sInterestRatesVasicek_PRICES(ByVal InstrumentCashFlows(,) As Double, _
                                                   ByVal TimeCashFlows(,) As Double, _
                                           ByVal SpeedOfMeanReversion As Double, _
                                           ByVal LongTermInterestRate As Double, _
                                           ByVal Volatility As Double, _
                                           ByVal CurrentShortTermInterestRate As Double) As Object

            ' Spot Prices of Zero Coupon Bonds (Internal Function)
            '
            Dim InstrumentPrices(UBound(InstrumentCashFlows, 1)) As Double
            Dim SumOfPresentValues As Double
            Dim BondYield As Double
            '
            Dim TimeToMaturity As Double
            Dim DiscountRate As Double
            Dim CashFlow As Double
            Dim j As Integer
            '
            For i = 0 To UBound(InstrumentCashFlows, 1)
                '
                ' Sum of Present Values of Future Cash Flows
                '
                SumOfPresentValues = 0
                '
                For j = 0 To UBound(InstrumentCashFlows, 2)
                    '
                    TimeToMaturity = TimeCashFlows(i, j)
                    CashFlow = InstrumentCashFlows(i, j)
                    '
                    If (TimeToMaturity > 0 And CashFlow <> 0) Then
                        '
                        ' Spot Yield (Internal Function)
                        '
                        BondYield = sInterestRatesVasicek_SpotYield( _
                                                 SpeedOfMeanReversion, _
                                                                  LongTermInterestRate, _
                                                                  Volatility, _
                                                                  CurrentShortTermInterestRate, _
                                                                  TimeToMaturity)
                        ' Because the yield is −ln(P)/t, exp(−yield·t) gives back the closed-form
                        ' bond price P for this time, up to rounding.
                        DiscountRate = Math.Exp(-BondYield * TimeToMaturity)
                        SumOfPresentValues = SumOfPresentValues + CashFlow * DiscountRate
                        '
                    End If
                Next

                '
                InstrumentPrices(i) = SumOfPresentValues
                '
            Next i

            ' Returned as a one-dimensional Double array inside Object, one entry per instrument
            ' row.
            sInterestRatesVasicek_PRICES = InstrumentPrices
            '
        End Function
        ''' <summary>
        ''' Continuously compounded yield −ln(P)/t from the closed-form price. With the bond price
        ''' example (t = 1, P ≈ 0.96633) the yield is about 0.034249. At t = 0 the price is 1 and
        ''' the quotient is 0/0, which gives NaN, so the PRICES function only asks for positive
        ''' times.
        ''' </summary>
        Public Shared Function sInterestRatesVasicek_SpotYield( _
                                    ByVal SpeedOfMeanReversion As Double, _
                                    ByVal LongTermInterestRate As Double, _
                                    ByVal Volatility As Double, _
                                    ByVal CurrentShortTermInterestRate As Double, _
                                    ByVal TimeToMaturity As Double _
                                    ) As Double
            '
            ' Spot Yield of Zero Coupone Bond (Internal Function)
            '
            ' http://www.investopedia.com/terms/v/vasicek.asp
            '
            Dim t As Double = TimeToMaturity

            Dim ZeroCouponBondPrice As Double = sInterestRatesVasicek_PriceZeroCouponBond( _
                                                                           SpeedOfMeanReversion, _
                                                                           LongTermInterestRate, _
                                                                           Volatility, _
                                                                           CurrentShortTermInterestRate, _
                                                                           TimeToMaturity)
            '
            ' Spot Yield 
            '
            sInterestRatesVasicek_SpotYield = -Log(ZeroCouponBondPrice) / t
            '
        End Function
        ''' <summary>
        ''' Advances the short rate by one step of length dt: the previous rate, plus dt·(k·l −
        ''' k·r), plus s·√dt times a standard normal draw from sRAND_StandardNormal, which receives
        ''' UniformRandom unchanged. Example: r = 0.03, k = 0.5, l = 0.05, dt = 1/12, s = 0.01 and a
        ''' draw of 0 give 0.03 + 0.010/12 ≈ 0.030833. The step can fall below zero because the
        ''' noise does not scale with the rate.
        ''' </summary>
        Public Shared Function sInterestRatesVasicek_RAND( _
                                        ByVal SpeedOfMeanReversion As Double, _
                                        ByVal LongTermInterestRate As Double, _
                                        ByVal Volatility As Double, _
                                        ByVal LastShortTermInterestRate As Double, _
                                        ByVal TimeInterval As Double, _
                                        Optional ByVal UniformRandom As Object = Nothing) As Double
            '
            ' Vasicek Random Walk of Interest Rates (For Simulations)
            '
            Dim k As Double = SpeedOfMeanReversion
            Dim l As Double = LongTermInterestRate
            ' b − k·st0 equals k·(l − st0), positive when the last rate is below l, so the drift
            ' pulls the rate toward l.
            Dim b As Double = k * l
            Dim st0 As Double = LastShortTermInterestRate
            Dim s As Double = Volatility
            Dim dt As Double = TimeInterval
            Dim phi As Double = 0

            '
            phi = sRAND_StandardNormal(UniformRandom)

            '
            ' SDE Discretization (Exact Solution)
            '
            sInterestRatesVasicek_RAND = st0 + dt * (b - k * st0) + Sqrt(dt) * s * phi
            '
        End Function


        ''' <summary>
        ''' Fits Vasicek parameters from equally spaced historical short rates. Each rate is
        ''' regressed on the one before it with Excel's LINEST, and the slope, intercept and
        ''' residual standard error are turned into reversion speed, long-term rate and volatility.
        ''' TimeInterval is the spacing between observations and sets the time unit of the fitted
        ''' speed. The 1×3 result is in the same order as the parameters of the pricing functions.
        ''' </summary>
        Public Shared Function sInterestRatesVasicek_FIT(ByVal HistoricalShortTermInterestRate() As Double, _
                                               ByVal TimeInterval As Double) As Object

            '
            ' Compute the Yearly Ratios 
            '
            Dim st1st0 As Object = HistoricalShortTermInterestRate
            ' l is the last index, so n observations give l = n − 1 regression pairs.
            Dim l As Integer = UBound(HistoricalShortTermInterestRate)
            Dim Ratio(l - 1) As Object
            Dim res As Object

            For i = 1 To l
                ' Observations 1 to l, the later rate of each consecutive pair, as the dependent
                ' values.
                Ratio(i - 1) = st1st0(i)
            Next
            '
            Dim LagShortTermInterestRate(l - 1) As Object
            ' Observations 0 to l − 1, so entry i here pairs with entry i of Ratio, which is
            ' observation i + 1.
            For i = 0 To l - 1
                LagShortTermInterestRate(i) = st1st0(i)
            Next

            '
            ' OLS Regression
            '
            res = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Linest, Ratio, LagShortTermInterestRate, True, True)

            ' LINEST with statistics returns slope then intercept in its first row, and r² then
            ' the standard error of the y estimate in its third row; these reads take the
            ' intercept, the slope and that standard error.
            Dim st0stm1 As Double = res(0, 1)
            Dim SpeedOfMeanReversion As Double = res(0, 0)
            '
            Dim kdt As Double = SpeedOfMeanReversion
            ' ---
            Dim SteStem1 As Double = res(2, 1)
            '
            ' Vasicek - Result
            '
            Dim dt As Double = TimeInterval
            ' The slope b takes the role of e^(−Beta·dt), so Beta = −ln(b)/dt, which is real and
            ' positive only for 0 < b < 1. Example: b = 0.9 with dt = 1 gives Beta ≈ 0.10536.
            Dim Beta As Double = -Math.Log(kdt) / dt
            ' Fixed point of r = a + b·r, i.e. a/(1 − b). An intercept of 0.005 with b = 0.9 gives
            ' 0.05, and b = 1 divides by zero.
            Dim AverageShortTermInterestRate As Double = st0stm1 / (1 - kdt)
            ' The term under the root equals (1 − b²)/(2·Beta) written through b, the residual
            ' variance per unit σ² of one exact step, so the quotient is the volatility. Example:
            ' b = 0.9 and dt = 1 give a root of about 0.94956, so a standard error of 0.01 gives
            ' about 0.010531.
            Dim SigmaOnRootTwoK As Double = SteStem1 / Sqrt((kdt ^ 2 - 1) * dt / (2 * Math.Log(kdt)))
            Dim r() As Object = {Beta, AverageShortTermInterestRate, SigmaOnRootTwoK}
            Dim s(0, 2) As Object
            '
            s(0, 0) = r(0)
            s(0, 1) = r(1)
            s(0, 2) = r(2)
            '
            sInterestRatesVasicek_FIT = s

        End Function

#End Region

#Region "mXLL04 - InterestRates.CIR"

        ''' <summary>
        ''' Closed-form CIR bond price exp(A − c0·r), with a0 = √(κ² + 2σ²). bc equals 2/(κ + a0),
        ''' the limit of c0 as t grows, so bc − c0 stays positive and its logarithm is defined for
        ''' any finite t ≥ 0 with σ ≠ 0. At t = 0, c0 is 0 and the logarithms in A cancel, so the
        ''' price is 1. A σ of 0 divides by zero.
        ''' </summary>
        Public Shared Function sInterestRatesCIR_PriceZeroCouponBond( _
                                    ByVal SpeedOfMeanReversion As Double, _
                                    ByVal LongTermInterestRate As Double, _
                                    ByVal Sigma As Double, _
                                    ByVal CurrentShortTermInterestRate As Double, _
                                    ByVal TimeToMaturity As Double) As Double
            ' http://www.investopedia.com/articles/fixedincome/10/cir-model-interest-rate.asp
            '
            Dim k As Double = SpeedOfMeanReversion
            Dim r_ As Double = LongTermInterestRate
            '
            Dim Kappa As Double = k
            ' Theta is κ times the long-term rate, the constant part of the drift Theta − κ·r.
            Dim Theta As Double = k * r_
            '
            Dim r As Double = CurrentShortTermInterestRate
            Dim s As Double = Sigma
            Dim t As Double = TimeToMaturity

            Dim bc = (-Kappa + Sqrt(Kappa ^ 2 + 2 * s ^ 2)) / s / s
            Dim d = (Kappa + Sqrt(Kappa ^ 2 + 2 * s ^ 2)) / s / s
            Dim a0 = Sqrt(Kappa ^ 2 + 2 * s ^ 2)
            ' Since bc + d = 2·a0/σ², b0 equals Theta·σ²/(2·a0).
            Dim b0 = Theta / (bc + d)
            ' c0 rises from 0 at t = 0 toward 2/(κ + a0), the value bc holds.
            Dim c0 = 2 * (Exp(a0 * t) - 1) / ((Kappa + a0) * (Exp(a0 * t) - 1) + 2 * a0)
            ' Equivalent to (2·b0/σ²)·[bc·ln((bc − c0)/bc) + d·ln((c0 + d)/d)], written with three
            ' separate logarithms.
            Dim A_ = 2 / s / s * (bc * b0 * Log(bc - c0) + d * b0 * Log((c0 + d) / d) - bc * b0 * Log(bc))


            Return Exp(A_ - c0 * r)
        End Function
        ''' <summary>
        ''' Same row-by-row discounting as the Vasicek version, using the CIR spot yield, with the
        ''' same skipping rules, array shapes and one-dimensional result.
        ''' </summary>
        Public Shared Function sInterestRatesCIR_PRICES(ByVal InstrumentCashFlows(,) As Double, _
                                                   ByVal TimeCashFlows(,) As Double, _
                                           ByVal SpeedOfMeanReversion As Double, _
                                           ByVal LongTermInterestRate As Double, _
                                           ByVal Sigma As Double, _
                                           ByVal CurrentShortTermInterestRate As Double) As Object

            ' Spot Prices of Zero Coupon Bonds (Internal Function)
            '
            Dim InstrumentPrices(UBound(InstrumentCashFlows, 1)) As Double
            Dim SumOfPresentValues As Double
            Dim BondYield As Double
            '
            Dim TimeToMaturity As Double
            Dim DiscountRate As Double
            Dim CashFlow As Double
            Dim j As Integer
            '
            For i = 0 To UBound(InstrumentCashFlows, 1)
                '
                ' Sum of Present Values of Future Cash Flows
                '
                SumOfPresentValues = 0
                '
                For j = 0 To UBound(InstrumentCashFlows, 2)
                    '
                    TimeToMaturity = TimeCashFlows(i, j)
                    CashFlow = InstrumentCashFlows(i, j)
                    '
                    If (TimeToMaturity > 0 And CashFlow <> 0) Then
                        '
                        ' Spot Yield (Internal Function)
                        '
                        BondYield = sInterestRatesCIR_SpotYield( _
                                                 SpeedOfMeanReversion, _
                                                                  LongTermInterestRate, _
                                                                  Sigma, _
                                                                  CurrentShortTermInterestRate, _
                                                                  TimeToMaturity)
                        ' Equals the CIR bond price for this time, since the yield was −ln(P)/t.
                        DiscountRate = Math.Exp(-BondYield * TimeToMaturity)
                        SumOfPresentValues = SumOfPresentValues + CashFlow * DiscountRate
                        '
                    End If
                Next

                '
                InstrumentPrices(i) = SumOfPresentValues
                '
            Next i

            sInterestRatesCIR_PRICES = InstrumentPrices
            '
        End Function
        ''' <summary>
        ''' −ln(P)/t from the CIR closed-form price, with b holding the maturity rather than a model
        ''' parameter. A maturity of 0 gives 0/0 and NaN, which PRICES avoids by skipping
        ''' non-positive times.
        ''' </summary>
        Public Shared Function sInterestRatesCIR_SpotYield( _
                                        ByVal SpeedOfMeanReversion As Double, _
                                        ByVal LongTermInterestRate As Double, _
                                        ByVal Sigma As Double, _
                                        ByVal CurrentShortTermInterestRate As Double, _
                                        ByVal TimeToMaturity As Double) As Double
            '
            ' Spot Yield of Zero Coupone Bond (Internal Function)
            '
            ' http://www.investopedia.com/terms/c/cox-ingersoll-ross-coxingersollross.asp
            '
            Dim b As Double = TimeToMaturity

            Dim ZeroCouponBondPrice As Double = sInterestRatesCIR_PriceZeroCouponBond( _
                                                             SpeedOfMeanReversion, _
                                                             LongTermInterestRate, _
                                                             Sigma, _
                                                             CurrentShortTermInterestRate, _
                                                             TimeToMaturity)
            '
            ' Spot Yield 
            '
            sInterestRatesCIR_SpotYield = -Log(ZeroCouponBondPrice) / b
            '
        End Function
        ''' <summary>
        ''' One step of the CIR short rate with the same drift k·(l − r)·dt as the Vasicek step, but
        ''' with the noise scaled by √(dt·r), so it shrinks as the last rate nears zero. Example: r
        ''' = 0.04, dt = 0.25, s = 0.1 and a draw of 1 give a noise term of √0.01·0.1 = 0.01. A
        ''' negative last rate makes Sqrt return NaN, and NaN is returned.
        ''' </summary>
        Public Shared Function sInterestRatesCIR_RAND( _
                                        ByVal SpeedOfMeanReversion As Double, _
                                        ByVal LongTermInterestRate As Double, _
                                        ByVal Sigma As Double, _
                                        ByVal LastShortTermInterestRate As Double, _
                                        ByVal TimeInterval As Double, _
                                        Optional ByVal UniformRandom As Object = Nothing) As Double
            '
            ' CIR Random Walk of Interest Rates (For Simulations)
            '
            Dim k As Double = SpeedOfMeanReversion
            Dim l As Double = LongTermInterestRate
            Dim b As Double = k * l
            Dim st0 As Double = LastShortTermInterestRate
            Dim s As Double = Sigma
            Dim dt As Double = TimeInterval
            Dim phi As Double = 0

            '
            phi = sRAND_StandardNormal(UniformRandom)

            '
            ' SDE Discretization (Exact Solution)
            '
            sInterestRatesCIR_RAND = st0 + dt * (b - k * st0) + Sqrt(dt * st0) * s * phi
            '
        End Function


        ''' <summary>
        ''' Fits CIR parameters by dividing each discretized step r(i) − r(i−1) = κ·l·dt −
        ''' κ·dt·r(i−1) + σ·√(dt·r(i−1))·ε by √r(i−1). This makes the noise scale constant and the
        ''' equation linear in x1 = dt/√r and x2 = dt·√r. The x1 coefficient is then κ·l and the x2
        ''' coefficient is −κ. Every rate except the last must be positive, since each is
        ''' square-rooted and used as a divisor.
        ''' </summary>
        Public Shared Function sInterestRatesCIR_FIT(ByVal HistoricalShortTermInterestRate() As Double, _
                                       ByVal TimeInterval As Double) As Object
            '
            ' Compute the Yearly Ratios 
            '
            Dim st1st0 As Object = HistoricalShortTermInterestRate
            ' l is the last index; n observations give l = n − 1 increments and regression rows.
            Dim l As Integer = UBound(HistoricalShortTermInterestRate)
            Dim Ratio(l - 1) As Double

            For i = 1 To l
                ' The divisor is the earlier rate st1st0(i − 1), the same rate that x1 and x2
                ' use at this index.
                Ratio(i - 1) = (st1st0(i) - st1st0(i - 1)) / st1st0(i - 1) ^ 0.5
            Next
            '
            Dim TimeInstantProduct(l - 1) As Double
            Dim TimePowerLaw(l - 1) As Double
            For i = 0 To l - 1
                TimeInstantProduct(i) = TimeInterval / st1st0(i) ^ 0.5
                TimePowerLaw(i) = TimeInterval * st1st0(i) ^ 0.5
            Next

            '
            ' OLS Regression
            '
            Dim xlxw_NumericalVariable_y As New Extreme.Statistics.NumericalVariable("y", Ratio)
            Dim xlxw_NumericalVariable_x1 As New Extreme.Statistics.NumericalVariable("x1", TimeInstantProduct)
            Dim xlxw_NumericalVariable_x2 As New Extreme.Statistics.NumericalVariable("x2", TimePowerLaw)
            Dim xlxw_VariableCollection_y_x1_x2 As New Extreme.Statistics.VariableCollection
            xlxw_VariableCollection_y_x1_x2.Add(xlxw_NumericalVariable_y)
            xlxw_VariableCollection_y_x1_x2.Add(xlxw_NumericalVariable_x1)
            xlxw_VariableCollection_y_x1_x2.Add(xlxw_NumericalVariable_x2)
            Dim xlxw_LinearRegression_y_x1_x2 As New Extreme.Statistics.LinearRegressionModel(xlxw_VariableCollection_y_x1_x2, _
                                                                                              "y", _
                                                                                              New String() {"x1", _
                                                                                                            "x2"})
            ' Fits the model; the coefficient and standard-error reads below come after this call.
            xlxw_LinearRegression_y_x1_x2.Compute()

            Dim Alfaforbeta0X1 As Double
            Dim deltasigmaX2 As Double
            Dim deltat As Double
            ' ---
            Alfaforbeta0X1 = xlxw_LinearRegression_y_x1_x2.Parameters("x1").Value
            deltasigmaX2 = xlxw_LinearRegression_y_x1_x2.Parameters("x2").Value
            ' The regression's StandardError is Sigma times the root of dt.
            deltat = xlxw_LinearRegression_y_x1_x2.StandardError
            '
            ' CIR - Result
            '
            Dim SpeedOfMeanReversion As Double
            Dim LongTermInterestRate As Double
            ' κ is minus the x2 coefficient, so a fitted x2 coefficient of −0.5 gives κ = 0.5.
            SpeedOfMeanReversion = -deltasigmaX2
            ' Dividing κ·l by κ: an x1 coefficient of 0.025 with an x2 coefficient of −0.5 gives
            ' 0.05. A zero x2 coefficient divides by zero.
            LongTermInterestRate = -Alfaforbeta0X1 / deltasigmaX2
            ' Removes the √dt from the residual standard error; 0.05 with dt = 0.25 gives σ = 0.1.
            Dim Sigma As Double = deltat / Sqrt(TimeInterval)
            ' ---
            Dim r() As Object = {SpeedOfMeanReversion, LongTermInterestRate, Sigma}
            ' 1×3 result in the order κ, long-term rate, σ, matching the CIR pricing parameters.
            Dim s(0, 2) As Object
            '
            s(0, 0) = r(0)
            s(0, 1) = r(1)
            s(0, 2) = r(2)
            '
            sInterestRatesCIR_FIT = s

        End Function

#End Region

#Region "mXLL07 - InterestRates.Svensson"

        ''' <summary>
        ''' Svensson yield: beta0 is the long-end level, beta1 weights the slope loading (1 −
        ''' e^(−t/τ1))/(t/τ1), and beta2 and beta3 weight two curvature humps with decays tau1 and
        ''' tau2. As t shrinks the loadings tend to 1, 0 and 0, so the short end approaches beta0 +
        ''' beta1, but t = 0 itself is 0/0 and gives NaN. Example: t = tau1 = 1, beta0 = 0.05, beta1
        ''' = −0.02, beta2 = 0.01 and beta3 = 0 give 0.05 − 0.012642 + 0.002642 = 0.04.
        ''' </summary>
        Public Shared Function sInterestRatesSvensson_SpotYield( _
                                       ByVal TimeToMaturity As Double, _
                                       ByVal beta0 As Double, _
                                       ByVal beta1 As Double, _
                                       ByVal beta2 As Double, _
                                       ByVal beta3 As Double, _
                                       ByVal tau1 As Double, _
                                       ByVal tau2 As Double) As Object

            '
            ' Compute Svencon Yield (zero-coupon bond)
            '
            ' http://www.imes.boj.or.jp/research/papers/english/04-J-9.pdf
            '
            Dim r0 As Double = beta0
            Dim r1 As Double = beta1
            Dim r2 As Double = beta2
            Dim r3 As Double = beta3
            Dim t As Double = TimeToMaturity
            '
            Dim ParameterCurvatureTAU1 As Double = (1 - Math.Exp(-t / tau1)) / (t / tau1)
            ' Same loading with the second decay, used only by the beta3 term.
            Dim ParameterCurvatureTAU2 As Double = (1 - Math.Exp(-t / tau2)) / (t / tau2)
            '
            sInterestRatesSvensson_SpotYield = r0 + r1 * ParameterCurvatureTAU1 + r2 * (ParameterCurvatureTAU1 - Exp(-t / tau1)) + r3 * (ParameterCurvatureTAU2 - Exp(-t / tau2))
            '

        End Function
        ''' <summary>
        ''' Discount factor exp(−y·t) from the Svensson yield; the 0.04 yield of the example at t =
        ''' 1 gives about 0.96079. A zero maturity reaches the yield's 0/0 and returns NaN rather
        ''' than 1.
        ''' </summary>
        Public Shared Function sInterestRatesSvensson_PriceZeroCouponBond( _
                                                       ByVal TimeToMaturity As Double, _
                                                       ByVal beta0 As Double, _
                                                       ByVal beta1 As Double, _
                                                       ByVal beta2 As Double, _
                                                       ByVal beta3 As Double, _
                                                       ByVal tau1 As Double, _
                                                       ByVal tau2 As Double) As Object

            '
            ' Compute Svencon Yield (zero-coupon bond)
            '
            Dim YieldSvensson As Double = sInterestRatesSvensson_SpotYield( _
                                      TimeToMaturity, _
                                             beta0, _
                                             beta1, _
                                             beta2, _
                                             beta3, _
                                             tau1, _
                                             tau2)
            '
            sInterestRatesSvensson_PriceZeroCouponBond = Math.Exp(-YieldSvensson * TimeToMaturity)
            '

        End Function
        ''' <summary>
        ''' Same row-by-row discounting as the other PRICES functions, but the yield comes straight
        ''' from the closed form; the Object it returns is converted to Double when assigned to
        ''' BondYield.
        ''' </summary>
        Public Shared Function sInterestRatesSvensson_PRICES(ByVal InstrumentCashFlows(,) As Double, _
                                      ByVal TimeCashFlows(,) As Double, _
                                      ByVal beta0 As Double, _
                                      ByVal beta1 As Double, _
                                      ByVal beta2 As Double, _
                                      ByVal beta3 As Double, _
                                      ByVal tau1 As Double, _
                                      ByVal tau2 As Double) As Object

            ' Spot Prices of Zero Coupon Bonds (Internal Function)
            '
            Dim InstrumentPrices(UBound(InstrumentCashFlows, 1)) As Double
            Dim SumOfPresentValues As Double
            Dim BondYield As Double
            '
            Dim TimeToMaturity As Double
            Dim DiscountRate As Double
            Dim CashFlow As Double
            Dim j As Integer
            '
            For i = 0 To UBound(InstrumentCashFlows, 1)
                '
                ' Sum of Present Values of Future Cash Flows
                '
                SumOfPresentValues = 0
                '
                For j = 0 To UBound(InstrumentCashFlows, 2)
                    '
                    TimeToMaturity = TimeCashFlows(i, j)
                    CashFlow = InstrumentCashFlows(i, j)
                    '
                    If (TimeToMaturity > 0 And CashFlow <> 0) Then
                        '
                        ' Spot Yield (Internal Function)
                        '
                        BondYield = sInterestRatesSvensson_SpotYield( _
                                                     TimeToMaturity, _
                                                       beta0, _
                                                       beta1, _
                                                       beta2, _
                                                       beta3, _
                                                       tau1, _
                                                       tau2)
                        ' The same discount factor that PriceZeroCouponBond gives for this time.
                        DiscountRate = Math.Exp(-BondYield * TimeToMaturity)
                        SumOfPresentValues = SumOfPresentValues + CashFlow * DiscountRate
                        '
                    End If
                Next

                '
                InstrumentPrices(i) = SumOfPresentValues
                '
            Next i

            sInterestRatesSvensson_PRICES = InstrumentPrices
            '
        End Function
        ''' <summary>
        ''' Fitting is handed entirely to SAFEExtreme.xInterestRatesSvensson_FIT with the observed
        ''' prices and both matrices. The fitted vector is returned as a one-dimensional array
        ''' through xFromVectorTo1d.
        ''' </summary>
        Public Shared Function sInterestRatesSvensson_FIT(ByVal InstrumentPrices() As Double, _
                                      ByVal InstrumentCashFlows(,) As Double, _
                                      ByVal TimeCashFlows(,) As Double) As Object

            ' Unary Function
            Dim s As Extreme.Mathematics.Vector = SAFEExtreme.xInterestRatesSvensson_FIT(InstrumentPrices, InstrumentCashFlows, TimeCashFlows)
            sInterestRatesSvensson_FIT = SAFEExtreme.xFromVectorTo1d(s)

        End Function

#End Region

#Region "mXLL08 - InterestRates.NelsonSiegel"
        '
        Public Shared Function sInterestRatesNelsonSiegel_SpotYield( _
                                   ByVal TimeToMaturity As Double, _
                                   ByVal beta0 As Double, _
                                   ByVal beta1 As Double, _
                                   ByVal beta2 As Double, _
                                   ByVal tau As Double) As Object

            '
            ' Compute NelsonSiegel Svencon Yield (zero-coupon bond)
            '
            ' http://www.imes.boj.or.jp/research/papers/english/04-J-9.pdf
            '
            Dim r0 As Double = beta0
            Dim r1 As Double = beta1
            Dim r2 As Double = beta2
            ' Svensson without the second curvature term: beta0 level, beta1 slope, beta2
            ' curvature and a single decay tau. A t of 0 gives 0/0 and NaN. With t = tau = 1,
            ' beta0 = 0.05, beta1 = −0.02 and beta2 = 0.01 the yield is 0.04, as in the Svensson
            ' example with beta3 = 0.
            Dim t As Double = TimeToMaturity
            '
            Dim ParameterCurvatureTAU1 As Double = (1 - Math.Exp(-t / tau)) / (t / tau)
            '
            sInterestRatesNelsonSiegel_SpotYield = r0 + r1 * ParameterCurvatureTAU1 + r2 * (ParameterCurvatureTAU1 - Exp(-t / tau))
            '

        End Function
        ''' <summary>
        ''' Discount factor exp(−y·t) from the Nelson-Siegel yield, with the same NaN at a zero
        ''' maturity as the yield itself.
        ''' </summary>
        Public Shared Function sInterestRatesNelsonSiegel_PriceZeroCouponBond( _
                                                       ByVal TimeToMaturity As Double, _
                                                       ByVal beta0 As Double, _
                                                       ByVal beta1 As Double, _
                                                       ByVal beta2 As Double, _
                                                       ByVal tau As Double) As Object

            '
            ' Compute Svencon Yield (zero-coupon bond)
            '
            Dim YieldNelsonSiegel As Double = sInterestRatesNelsonSiegel_SpotYield( _
                                  TimeToMaturity, _
                                        beta0, _
                                        beta1, _
                                        beta2, _
                                        tau)
            '
            sInterestRatesNelsonSiegel_PriceZeroCouponBond = Math.Exp(-YieldNelsonSiegel * TimeToMaturity)
            '

        End Function
        ''' <summary>
        ''' Row-by-row discounting as in the Svensson version, using the Nelson-Siegel closed-form
        ''' yield.
        ''' </summary>
        Public Shared Function sInterestRatesNelsonSiegel_PRICES(ByVal InstrumentCashFlows(,) As Double, _
                                                      ByVal TimeCashFlows(,) As Double, _
                                                      ByVal beta0 As Double, _
                                                      ByVal beta1 As Double, _
                                                      ByVal beta2 As Double, _
                                                      ByVal tau As Double) As Object

            ' Spot Prices of Zero Coupon Bonds (Internal Function)
            '
            Dim InstrumentPrices(UBound(InstrumentCashFlows, 1)) As Double
            Dim SumOfPresentValues As Double
            Dim BondYield As Double
            '
            Dim TimeToMaturity As Double
            Dim DiscountRate As Double
            Dim CashFlow As Double
            Dim j As Integer
            '
            For i = 0 To UBound(InstrumentCashFlows, 1)
                '
                ' Sum of Present Values of Future Cash Flows
                '
                SumOfPresentValues = 0
                '
                For j = 0 To UBound(InstrumentCashFlows, 2)
                    '
                    TimeToMaturity = TimeCashFlows(i, j)
                    CashFlow = InstrumentCashFlows(i, j)
                    '
                    If (TimeToMaturity > 0 And CashFlow <> 0) Then
                        '
                        ' Spot Yield (Internal Function)
                        '
                        BondYield = sInterestRatesNelsonSiegel_SpotYield( _
                                                     TimeToMaturity, _
                                                       beta0, _
                                                       beta1, _
                                                       beta2, _
                                                       tau)
                        DiscountRate = Math.Exp(-BondYield * TimeToMaturity)
                        SumOfPresentValues = SumOfPresentValues + CashFlow * DiscountRate
                        '
                    End If
                Next

                '
                InstrumentPrices(i) = SumOfPresentValues
                '
            Next i

            sInterestRatesNelsonSiegel_PRICES = InstrumentPrices
            '
        End Function
        ''' <summary>
        ''' Delegates fitting to SAFEExtreme.xInterestRatesNelsonSiegel_FIT and flattens the
        ''' returned vector to a one-dimensional array.
        ''' </summary>
        Public Shared Function sInterestRatesNelsonSiegel_FIT(ByVal InstrumentPrices() As Double, _
                                               ByVal InstrumentCashFlows(,) As Double, _
                                               ByVal TimeCashFlows(,) As Double) As Object

            ' Unary Function
            Dim s As Extreme.Mathematics.Vector = SAFEExtreme.xInterestRatesNelsonSiegel_FIT(InstrumentPrices, InstrumentCashFlows, TimeCashFlows)
            '
            sInterestRatesNelsonSiegel_FIT = SAFEExtreme.xFromVectorTo1d(s)
            '
        End Function

#End Region

#Region "mXLL09 - InterestRates.Heath-Jarrow-Morton"
        '
        '
        Public Shared Function sInterestRatesHJM_PriceZeroCouponBond( _
                                                       ByVal TimeToMaturity As Double, _
                                        ByVal DriftAndVolatilitiesMatrix(,) As Double, _
                                        ByVal TenorVector() As Double, _
                                        ByVal CurrentForwardYieldCurve() As Double, _
                                        ByVal TimeInterval As Double) As Object

            '
            ' Compute HJM Bond Price (zero-coupon bond)
            '
            Dim price As Double = 1
            '
            If TimeToMaturity = 0 Then
                ' A zero maturity is priced at 1 before any simulation. A negative one skips the
                ' loop below and prices exp(−f(0)·dt).
                Return 1
            End If
            '
            Dim TimeProgress As Double = 0.0
            ' Starts as the caller's curve and is replaced each step by the new array from the
            ' RAND step, which reads the curve without writing into it.
            Dim DriftStar() As Double = CurrentForwardYieldCurve
            ' fT starts at the first point of the current curve and gains the first point of
            ' each simulated curve except the last. With n steps the sum holds n rates, each
            ' weighted by dt in the exp(−fT·dt) below.
            Dim fT As Double = CurrentForwardYieldCurve(0)
            Dim ft0 As Double                                                           ' f(t, t)
            ' Example: T = 0.3 and dt = 0.1. Steps 1 and 2 add their first points, but 3 × 0.1 is
            ' slightly above 0.3 in floating point, so step 3 adds nothing and the loop stops. The
            ' price is exp(−(f0 + f1 + f2)·0.1).
            Dim StepCount As Integer = 0
            '
            While StepCount * TimeInterval < TimeToMaturity
                '
                StepCount = StepCount + 1
                TimeProgress = StepCount * TimeInterval
                '
                DriftStar = sInterestRatesHJM_RAND(DriftAndVolatilitiesMatrix, _
                                                   TenorVector, _
                                                   DriftStar, _
                                                   TimeInterval, _
                                                   0.5, _
                                                   0.5, _
                                                   0.5)

                ' The first point of the stepped curve is taken as the short rate for this step.
                ' Each step passes 0.5 for all three uniform inputs instead of leaving them empty.
                ft0 = DriftStar(0)
                ' The loop runs until TimeProgress reaches TimeToMaturity, so a maturity that
                ' is not a whole multiple of dt rounds up to the next step. TimeProgress is the
                ' step count times dt, so T = 1 with dt = 0.1 takes 10 steps. A zero or
                ' negative TimeInterval never ends the loop.
                If TimeProgress < TimeToMaturity Then fT = fT + ft0
            End While
            '
            price = Math.Exp(-fT * TimeInterval)
            '
            sInterestRatesHJM_PriceZeroCouponBond = price
            '

        End Function
        ''' <summary>
        ''' Row-by-row discounting as in the other PRICES functions. Each nonzero cash flow reruns
        ''' the full HJM simulation for its maturity through the spot yield, so the work grows with
        ''' the number of cash flows times maturity/dt.
        ''' </summary>
        Public Shared Function sInterestRatesHJM_PRICES(ByVal InstrumentCashFlows(,) As Double, _
                                      ByVal TimeCashFlows(,) As Double, _
                                      ByVal DriftAndVolatilitiesMatrix(,) As Double, _
                                      ByVal TenorVector() As Double, _
                                      ByVal CurrentForwardYieldCurve() As Double, _
                                      ByVal TimeInterval As Double) As Object

            ' Spot Prices of Zero Coupon Bonds (Internal Function)
            '
            Dim InstrumentPrices(UBound(InstrumentCashFlows, 1)) As Double
            Dim SumOfPresentValues As Double
            Dim BondYield As Double
            '
            Dim TimeToMaturity As Double
            Dim DiscountRate As Double
            Dim CashFlow As Double
            Dim j As Integer
            '
            For i = 0 To UBound(InstrumentCashFlows, 1)
                '
                ' Sum of Present Values of Future Cash Flows
                '
                SumOfPresentValues = 0
                '
                For j = 0 To UBound(InstrumentCashFlows, 2)
                    '
                    TimeToMaturity = TimeCashFlows(i, j)
                    CashFlow = InstrumentCashFlows(i, j)
                    '
                    If (TimeToMaturity > 0 And CashFlow <> 0) Then
                        '
                        ' Spot Yield (Internal Function)
                        '
                        BondYield = sInterestRatesHJM_SpotYield( _
                                                                 TimeToMaturity, _
                                                                 DriftAndVolatilitiesMatrix, _
                                                                 TenorVector, _
                                                                 CurrentForwardYieldCurve, _
                                                                 TimeInterval)
                        ' Gives back the simulated bond price, since the yield is −ln(P)/t.
                        DiscountRate = Math.Exp(-BondYield * TimeToMaturity)
                        SumOfPresentValues = SumOfPresentValues + CashFlow * DiscountRate
                        '
                    End If
                Next

                '
                InstrumentPrices(i) = SumOfPresentValues
                '
            Next i

            sInterestRatesHJM_PRICES = InstrumentPrices
            '
        End Function
        ''' <summary>
        ''' −ln(P)/t from the simulated HJM bond price. A t of 0 gives 0/0 and NaN, even though the
        ''' bond price itself is 1 there.
        ''' </summary>
        Public Shared Function sInterestRatesHJM_SpotYield( _
                                       ByVal TimeToMaturity As Double, _
                                       ByVal DriftAndVolatilitiesMatrix(,) As Double, _
                                       ByVal TenorVector() As Double, _
                                       ByVal CurrentForwardYieldCurve() As Double, _
                                       ByVal TimeInterval As Double) As Double

            '
            ' Compute HJM Bond Price (zero-coupon bond)
            '
            Dim t As Double = TimeToMaturity
            Dim ZeroCouponBondPrice As Double = sInterestRatesHJM_PriceZeroCouponBond( _
                                                                                       TimeToMaturity, _
                                                                                       DriftAndVolatilitiesMatrix, _
                                                                                       TenorVector, _
                                                                                       CurrentForwardYieldCurve, _
                                                                                       TimeInterval)
            '
            sInterestRatesHJM_SpotYield = -Log(ZeroCouponBondPrice) / t
            '

        End Function
        ''' <summary>
        ''' Moves every point of a discretized forward curve one step of length dt under three
        ''' volatility factors. DriftAndVolatilitiesMatrix has four rows (drift, then the loadings
        ''' of factors 1 to 3) and one column per tenor. TenorVector and LastForwardYieldCurve need
        ''' at least as many entries as it has columns. All tenors share the same three normal draws
        ''' in a step, each weighted by that tenor's loading, and the result is a new array in the
        ''' input curve's units.
        ''' </summary>
        Public Shared Function sInterestRatesHJM_RAND( _
                                       ByVal DriftAndVolatilitiesMatrix(,) As Double, _
                                       ByVal TenorVector() As Double, _
                                       ByVal LastForwardYieldCurve() As Double, _
                                       ByVal TimeInterval As Double, _
                                       Optional ByVal UniformRandom1 As Object = Nothing, _
                                       Optional ByVal UniformRandom2 As Object = Nothing, _
                                       Optional ByVal UniformRandom3 As Object = Nothing _
                                       ) As Object
            '
            Dim l As Integer = UBound(DriftAndVolatilitiesMatrix, 2)
            Dim DriftMu(l) As Double
            Dim Sigma1(l) As Double
            Dim Sigma2(l) As Double
            Dim Sigma3(l) As Double
            '
            For i = 0 To l
                DriftMu(i) = DriftAndVolatilitiesMatrix(0, i)
                Sigma1(i) = DriftAndVolatilitiesMatrix(1, i)
                Sigma2(i) = DriftAndVolatilitiesMatrix(2, i)
                Sigma3(i) = DriftAndVolatilitiesMatrix(3, i)
            Next
            '
            Dim ft0(l) As Object
            '
            For i = 0 To l
                ' The curve is scaled by 100 here and divided back afterwards, so drift and
                ' loadings are added in those scaled units: a drift of 1 moves a rate of 0.03 by
                ' 0.01·dt.
                ft0(i) = LastForwardYieldCurve(i) * 100
            Next
            '
            Dim ItemDrift() As Double = New Double(l) {}
            '
            Dim dt As Double = TimeInterval
            Dim forwardrate As Double
            ' One draw per factor for the whole curve, each uniform input handed unchanged to
            ' sRAND_StandardNormal.
            Dim phi1 As Double = sRAND_StandardNormal(UniformRandom1)
            Dim phi2 As Double = sRAND_StandardNormal(UniformRandom2)
            Dim phi3 As Double = sRAND_StandardNormal(UniformRandom3)
            '
            Dim AInital As Double
            Dim DriftTime As Double
            Dim BInitial As Double
            Dim CInitial As Double
            Dim DInitial As Double
            Dim FInital As Double
            Dim ForwardYieldCurve As Double
            '
            Dim TenorCurrent As Double
            Dim TenorNext As Double
            '
            For i = 0 To l
                '
                AInital = DriftMu(i)
                BInitial = Sigma1(i)
                CInitial = Sigma2(i)
                DInitial = Sigma3(i)
                '
                If i < l Then
                    DriftTime = ft0(i)
                    FInital = ft0(i)
                    ForwardYieldCurve = ft0(i + 1)
                    '                
                    TenorCurrent = TenorVector(i)
                    TenorNext = TenorVector(i + 1)
                Else
                    DriftTime = ft0(i)
                    FInital = ft0(i - 1)
                    ForwardYieldCurve = ft0(i)
                    '                
                    TenorCurrent = TenorVector(i - 1)
                    TenorNext = TenorVector(i)
                End If

                '
                ' Standard Discretization of HJM Model
                '
                forwardrate = (DriftTime + AInital * dt + (BInitial * phi1 + CInitial * phi2 + DInitial * phi3) * Sqrt(dt) + (ForwardYieldCurve - FInital) / (TenorNext - TenorCurrent) * dt)
                ItemDrift(i) = forwardrate / 100
                '
            Next i
            '
            sInterestRatesHJM_RAND = ItemDrift
            '
        End Function

#End Region

    End Class

End Class
