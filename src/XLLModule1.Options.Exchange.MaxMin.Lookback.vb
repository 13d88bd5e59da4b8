' Prices exotic options with closed-form formulas for the add-in's XLL functions: options whose
' payoff is itself an exchange option, calls and puts on the maximum or minimum of two assets, a
' spread option approximation on two futures, and floating, fixed and partial floating strike
' lookbacks. Most public functions copy their arguments into short local names, build d-style
' terms from logarithms of price ratios, and combine them through sCDF_StandardNormal and
' sCDF_BivariateStandardNormal. The exchange pricer first finds a critical price ratio with
' sOptions_CriticalPrice, a Newton loop over sOptions_CriticalPart3 and its derivative
' sOptions_CriticalPart2. The max/min puts are built from the calls by recursion plus
' sOptions_EuropeanExchangeOption, and the spread pricer hands its reduced problem to
' sOptions_GeneralizedBlackScholes. Nothing is shared between calls, and a function that branches
' on a flag it does not recognize returns 0.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule
    Partial Friend Class XLLContainer

#Region "Black and Scholes Merton for exchange options"

        'Option on the Exchange: it gives the right to buy/sell the AssetPrice1 using the AssetPrice2
        'The underlying is AssetPrice1
        ' QuantityOfAsset2 is the number of shares exchanged for the underlying

        'TypeFlag can be : 1 - Exchange an asset for another one, call on asset1
        '                  2 - Exchange an asset for another one, put on asset1
        '                  3 - Exchange an asset for another one, call on asset2
        '                  4 - Exchange an asset for another one, put on asset2

        Public Shared Function sOptions_ExchangeExchangeOption(
                             TypeFlag As Integer,
                             AssetPrice1 As Double,
                             AssetPrice2 As Double,
                             QuantityOfAsset2 As Double,
                             TimeToMaturity As Double,
                             TimeToMaturityUnderlyingOption As Double,
                             RiskFreeRate As Double,
                             CostOfCarry1 As Double,
                             CostOfCarry2 As Double,
                             Volatility1 As Double,
                             Volatility2 As Double,
                             Correlation As Double) As Double

            ' Any TypeFlag outside 1 to 4 matches none of the pricing branches below, so this 0 is
            ' what the caller gets back, although the critical ratio is still solved first.
            sOptions_ExchangeExchangeOption = 0

            Dim S1 As Double
            Dim S2 As Double
            Dim Q2 As Double
            Dim T As Double
            Dim T1 As Double
            Dim b1 As Double
            Dim b2 As Double
            Dim r As Double
            Dim sigma1 As Double
            Dim sigma2 As Double
            Dim rho As Double

            ' Selects which critical-ratio function sOptions_CriticalPrice solves: 1 for the first
            ' payoff form, 2 for the second.
            Dim Iu As Integer
            Dim Id As Double
            Dim sigma As Double
            Dim I As Double
            Dim dprime As Double
            Dim Z1 As Double
            Dim Z2 As Double
            Dim Z3 As Double
            Dim dprime_ As Double
            Dim Z1_ As Double
            Dim Z2_ As Double
            Dim Z3_ As Double

            S1 = AssetPrice1
            S2 = AssetPrice2
            Q2 = QuantityOfAsset2
            T = TimeToMaturity
            T1 = TimeToMaturityUnderlyingOption
            b1 = CostOfCarry1
            b2 = CostOfCarry2
            r = RiskFreeRate
            sigma1 = Volatility1
            sigma2 = Volatility2
            rho = Correlation

            ' Volatility of the ratio S1/S2, since the log of a ratio has variance sigma1² +
            ' sigma2² − 2·rho·sigma1·sigma2; for example, 0.2, 0.25 and rho 0.5 give 0.04 + 0.0625
            ' − 0.05 = 0.0525, so sigma is about 0.229.
            sigma = Math.Sqrt((sigma1 ^ 2) + (sigma2 ^ 2) - 2 * rho * sigma1 * sigma2)
            ' Starting price ratio for the Newton search, with each asset carried over the gap T1
            ' − T between the two horizons. With equal carry and rate the exponentials are both 1,
            ' so S1 = 100 and S2 = 105 give I ≈ 0.952.
            I = S1 * Math.Exp((b1 - r) * (T1 - T)) / (S2 * Math.Exp((b2 - r) * (T1 - T)))

            ' TypeFlag 1 and 2 use the first critical function; 3, 4 and any other value fall to
            ' the second.
            If TypeFlag = 1 Or TypeFlag = 2 Then
                Iu = 1
            Else
                Iu = 2
            End If

            ' Id is the ratio of asset prices at time T at which the remaining exchange option is
            ' worth exactly Q2, so it marks the boundary between exercising and not exercising at
            ' T.
            Id = sOptions_CriticalPrice(Iu, I, T, T1, sigma, Q2)
            ' These d-terms run over the first horizon T and measure S1 against Id·S2, the
            ' critical boundary; Z2 is the mirror of dprime with the assets swapped, and Z1 and Z3
            ' shift each by one standard deviation sigma·√T.
            dprime = (Math.Log(S1 / (Id * S2)) + (b1 - b2 + (sigma ^ 2) / 2) * T) / (sigma * Math.Sqrt(T))
            Z1 = dprime - sigma * Math.Sqrt(T)
            Z2 = (Math.Log(Id * S2 / S1) + (b2 - b1 + (sigma ^ 2) / 2) * T) / (sigma * Math.Sqrt(T))
            Z3 = Z2 - sigma * Math.Sqrt(T)

            ' The same terms over the longer horizon T1, measured against the plain ratio S1/S2
            ' with no critical boundary. They pair with the T-horizon terms in the bivariate
            ' normal.
            dprime_ = (Math.Log(S1 / S2) + (b1 - b2 + (sigma ^ 2) / 2) * T1) / (sigma * Math.Sqrt(T1))
            Z1_ = dprime_ - sigma * Math.Sqrt(T1)
            Z2_ = (Math.Log(S2 / S1) + (b2 - b1 + (sigma ^ 2) / 2) * T1) / (sigma * Math.Sqrt(T1))
            Z3_ = Z2_ - sigma * Math.Sqrt(T1)

            ' Each branch pairs a T-horizon term with a T1-horizon term in the bivariate normal
            ' with correlation √(T/T1), the overlap of the two horizons, negated for the put
            ' forms. The last term discounts the Q2 units of asset 2 paid at T and weights them by
            ' the univariate probability of crossing the critical ratio.
            If TypeFlag = 1 Then '1 - call on asset1
                sOptions_ExchangeExchangeOption = -S2 * Math.Exp((b2 - r) * T1) * sCDF_BivariateStandardNormal(Z1, Z1_, Math.Sqrt(T / T1)) + S1 * Math.Exp((b1 - r) * T1) * sCDF_BivariateStandardNormal(dprime, dprime_, Math.Sqrt(T / T1)) - Q2 * S2 * Math.Exp((b2 - r) * T) * sCDF_StandardNormal(Z1)
            Else
                If TypeFlag = 2 Then ' 2 - put on asset 1
                    sOptions_ExchangeExchangeOption = S2 * Math.Exp((b2 - r) * T1) * sCDF_BivariateStandardNormal(Z2, Z1_, -Math.Sqrt(T / T1)) - S1 * Math.Exp((b1 - r) * T1) * sCDF_BivariateStandardNormal(Z3, dprime_, -Math.Sqrt(T / T1)) + Q2 * S2 * Math.Exp((b2 - r) * T) * sCDF_StandardNormal(Z2)
                Else
                    If TypeFlag = 3 Then ' 3 - call on asset 2
                        sOptions_ExchangeExchangeOption = S2 * Math.Exp((b2 - r) * T1) * sCDF_BivariateStandardNormal(Z2, Z2_, Math.Sqrt(T / T1)) - S1 * Math.Exp((b1 - r) * T1) * sCDF_BivariateStandardNormal(Z3, Z3_, Math.Sqrt(T / T1)) - Q2 * S2 * Math.Exp((b2 - r) * T) * sCDF_StandardNormal(Z2)
                    Else
                        If TypeFlag = 4 Then '4 - put on asset 2
                            sOptions_ExchangeExchangeOption = -S2 * Math.Exp((b2 - r) * T1) * sCDF_BivariateStandardNormal(Z1, Z2_, -Math.Sqrt(T / T1)) + S1 * Math.Exp((b1 - r) * T1) * sCDF_BivariateStandardNormal(dprime, Z3_, -Math.Sqrt(T / T1)) + Q2 * S2 * Math.Exp((b2 - r) * T) * sCDF_StandardNormal(Z1)
                        End If
                    End If
                End If
            End If

        End Function


        ''' <summary>
        ''' Solves f(I) = q by Newton's method, where f is sOptions_CriticalPart3 and f′ is
        ''' sOptions_CriticalPart2, starting from I1. The loop stops once |f(I) − q| is at most
        ''' 0.00001, so the tolerance applies to the value of f and not to the step in I.
        ''' </summary>
        Private Shared Function sOptions_CriticalPrice(
                             id As Integer,
                             I1 As Double,
                             t1 As Double,
                             T2 As Double,
                             v As Double,
                             q As Double) As Double

            sOptions_CriticalPrice = 0

            Dim I As Double
            Dim fx As Double
            Dim dfx As Double
            Dim tolerance As Double
            I = I1
            fx = sOptions_CriticalPart3(id, I, t1, T2, v)
            dfx = sOptions_CriticalPart2(id, I, t1, T2, v)
            tolerance = 0.00001

            Do While Math.Abs(fx - q) > tolerance
                I -= (fx - q) / dfx
                fx = sOptions_CriticalPart3(id, I, t1, T2, v)
                dfx = sOptions_CriticalPart2(id, I, t1, T2, v)
            Loop

            sOptions_CriticalPrice = I

        End Function


        ''' <summary>
        ''' Derivative of sOptions_CriticalPart3 with respect to I. For id 1 the derivative of
        ''' I·N(d′) − N(d′ − v√τ) reduces to N(d′); for id 2 it is −N(temp). Any id other than 1 or
        ''' 2 returns 0.
        ''' </summary>
        Private Shared Function sOptions_CriticalPart2(
                             id As Integer,
                             I As Double,
                             t1 As Double,
                             T2 As Double,
                             v As Double) As Double

            sOptions_CriticalPart2 = 0

            Dim dprime As Double
            Dim temp As Double

            If id = 1 Then '1-call
                ' Time-to-go here is T2 − t1, the gap between the two horizons, so T2 must exceed
                ' t1 for the square root and the division to be finite.
                dprime = (Math.Log(I) + ((v ^ 2) / 2) * (T2 - t1)) / (v * Math.Sqrt(T2 - t1))
                sOptions_CriticalPart2 = sCDF_StandardNormal(dprime)
            Else
                If id = 2 Then
                    temp = (-Math.Log(I) - ((v ^ 2) / 2) * (T2 - t1)) / (v * Math.Sqrt(T2 - t1))
                    sOptions_CriticalPart2 = -sCDF_StandardNormal(temp)
                End If
            End If

        End Function

        Private Shared Function sOptions_CriticalPart3(
                             id As Integer,
                             I As Double,
                             t1 As Double,
                             T2 As Double,
                             v As Double) As Double

            sOptions_CriticalPart3 = 0

            Dim dprime As Double
            Dim temp As Double

            If id = 1 Then '1-call
                dprime = (Math.Log(I) + ((v ^ 2) / 2) * (T2 - t1)) / (v * Math.Sqrt(T2 - t1))
                temp = (Math.Log(I) - ((v ^ 2) / 2) * (T2 - t1)) / (v * Math.Sqrt(T2 - t1))
                sOptions_CriticalPart3 = I * sCDF_StandardNormal(dprime) - sCDF_StandardNormal(temp)
            Else
                If id = 2 Then
                    ' The put-style form flips the sign of log(I), so these terms measure the
                    ' ratio from the opposite side of the call-style ones.
                    dprime = (-Math.Log(I) + ((v ^ 2) / 2) * (T2 - t1)) / (v * Math.Sqrt(T2 - t1))
                    temp = (-Math.Log(I) - ((v ^ 2) / 2) * (T2 - t1)) / (v * Math.Sqrt(T2 - t1))
                    sOptions_CriticalPart3 = sCDF_StandardNormal(dprime) - I * sCDF_StandardNormal(temp)
                End If
            End If

        End Function

#End Region

#Region "Option on the maximum or the minimum of two assets"

        'Black and Scholes Merton for options on the maximum or the minimum of two assets

        'AssetPrice1 is the price of the first asset
        'AssetPrice2 is the price of the second asset
        'StrikePrice is the strike price
        'TimeToMaturity is the time until the maturity of the option (annualized)
        'RiskFreeRate is the zero or rate at which we discount cashflow in the future
        'CostOfCarry1 is the cost of carry for the first asset
        'CostOfCarry2 is the cost of carry for the second asset
        'Volatility1 is the volatility of returns for the first  asset
        'Volatility2 is the volatility of returns for the second asset
        'Correlation is the correlation between returns of the two assets

        'TypeFlag can be : cmin : call on the minimum of two assets
        '                  cmax : call on the maximum of two assets
        '                  pmin : put on the minimum of two assets
        '                  pmax : put on the maximum of two assets

        Public Shared Function sOptions_OptionsOnTheMaxMin( _
                             TypeFlag As String, _
                             AssetPrice1 As Double, _
                             AssetPrice2 As Double, _
                             StrikePrice As Double, _
                             TimeToMaturity As Double, _
                             RiskFreeRate As Double, _
                             CostOfCarry1 As Double, _
                             CostOfCarry2 As Double, _
                             Volatility1 As Double, _
                             Volatility2 As Double, _
                             Correlation As Double) As Double

            ' A TypeFlag other than the four exact strings cmin, cmax, pmin and pmax leaves the
            ' result at 0.
            sOptions_OptionsOnTheMaxMin = 0

            Dim S1 As Double
            Dim S2 As Double
            Dim K As Double
            Dim T As Double
            Dim b1 As Double
            Dim b2 As Double
            Dim rho As Double
            Dim r As Double
            Dim sigma1 As Double
            Dim sigma2 As Double

            Dim sigma As Double = 0.0#
            Dim d1 As Double
            Dim d3 As Double
            Dim d4 As Double
            Dim rho1 As Double
            Dim rho2 As Double

            S1 = AssetPrice1
            S2 = AssetPrice2
            K = StrikePrice
            T = TimeToMaturity
            r = RiskFreeRate
            b1 = CostOfCarry1
            b2 = CostOfCarry2
            sigma1 = Volatility1
            sigma2 = Volatility2
            rho = Correlation

            ' Volatility of the ratio S1/S2. rho1 and rho2 are the correlations of that ratio with
            ' each asset: with sigma1 = 0.2, sigma2 = 0.3 and rho = 0.5, sigma ≈ 0.265, rho1 ≈
            ' (0.2 − 0.15)/0.265 ≈ 0.19 and rho2 ≈ (0.3 − 0.1)/0.265 ≈ 0.76. Equal volatilities
            ' with rho = 1 make sigma 0 and divide by zero.
            sigma = Math.Sqrt((sigma1 ^ 2) + (sigma2 ^ 2) - 2 * rho * sigma1 * sigma2)
            rho1 = (sigma1 - rho * sigma2) / sigma
            rho2 = (sigma2 - rho * sigma1) / sigma

            ' d1 measures S1 against S2 with the ratio volatility; d3 and d4 measure each asset
            ' against the strike with its own volatility. Each combination in the branches below
            ' picks out one region of which asset is lower or higher and whether it exceeds K.
            d1 = (Math.Log(S1 / S2) + (b1 - b2 + (sigma ^ 2) / 2) * T) / (sigma * Math.Sqrt(T))
            d3 = (Math.Log(S1 / K) + (b1 + (sigma1 ^ 2) / 2) * T) / (sigma1 * Math.Sqrt(T))
            d4 = (Math.Log(S2 / K) + (b2 + (sigma2 ^ 2) / 2) * T) / (sigma2 * Math.Sqrt(T))

            If TypeFlag = "cmin" Then
                ' The call on the minimum pays the lower asset when both finish above K. The
                ' asset-1 term needs S1 below S2, hence −d1 and −rho1. The asset-2 term needs S2
                ' below S1, hence d1 − sigma·√T. The strike term needs both assets above K.
                sOptions_OptionsOnTheMaxMin = S1 * Math.Exp((b1 - r) * T) * sCDF_BivariateStandardNormal(d3, -d1, -rho1) + S2 * Math.Exp((b2 - r) * T) * sCDF_BivariateStandardNormal(d4, d1 - sigma * Math.Sqrt(T), -rho2) - K * Math.Exp(-r * T) * sCDF_BivariateStandardNormal(d3 - sigma1 * Math.Sqrt(T), d4 - sigma2 * Math.Sqrt(T), rho)
            Else
                If TypeFlag = "cmax" Then
                    ' The call on the maximum uses the opposite ordering signs. Its strike term is
                    ' paid unless both assets finish below K, hence one minus the bivariate
                    ' probability of both being under the strike.
                    sOptions_OptionsOnTheMaxMin = S1 * Math.Exp((b1 - r) * T) * sCDF_BivariateStandardNormal(d3, d1, rho1) + S2 * Math.Exp((b2 - r) * T) * sCDF_BivariateStandardNormal(d4, -d1 + sigma * Math.Sqrt(T), rho2) - K * Math.Exp(-r * T) * (1 - sCDF_BivariateStandardNormal(-d3 + sigma1 * Math.Sqrt(T), -d4 + sigma2 * Math.Sqrt(T), rho))
                Else
                    If TypeFlag = "pmin" Then

                        ' Builds the put from the call by parity: the put on the minimum equals
                        ' the discounted strike minus the discounted minimum plus the call on the
                        ' minimum. The discounted minimum equals S1's discounted forward minus a
                        ' one-for-one exchange value from sOptions_EuropeanExchangeOption, hence
                        ' the plus sign here.
                        sOptions_OptionsOnTheMaxMin = K * Math.Exp(-r * T) - S1 * Math.Exp((b1 - r) * T) + sOptions_EuropeanExchangeOption(S1, S2, 1, 1, T, r, b1, b2, sigma1, sigma2, rho) + sOptions_OptionsOnTheMaxMin("cmin", S1, S2, K, T, r, b1, b2, sigma1, sigma2, rho)
                    Else
                        If TypeFlag = "pmax" Then
                            ' Same parity for the maximum, whose discounted value is S2's
                            ' discounted forward plus the exchange value, so that term is
                            ' subtracted. The recursive call reuses the cmax branch with identical
                            ' inputs.
                            sOptions_OptionsOnTheMaxMin = K * Math.Exp(-r * T) - S2 * Math.Exp((b2 - r) * T) - sOptions_EuropeanExchangeOption(S1, S2, 1, 1, T, r, b1, b2, sigma1, sigma2, rho) + sOptions_OptionsOnTheMaxMin("cmax", S1, S2, K, T, r, b1, b2, sigma1, sigma2, rho)
                        End If
                    End If
                End If
            End If

        End Function


#End Region

#Region "Spread Approximation using Margrabes Formula"

        ''' <summary>
        ''' Approximates a spread option on two futures by treating F2 + K as a single lognormal
        ''' leg. The spread payoff then becomes an option on the ratio F1/(F2 + K) struck at 1.
        ''' </summary>
        Public Shared Function sOptions_SpreadApproximation( _
                             CallOrPut As String, _
                             FuturesPrice1 As Double, _
                             FuturesPrice2 As Double, _
                             StrikePrice As Double, _
                             TimeToMaturity As Double, _
                             RiskFreeRate As Double, _
                             VolatilityFutures1 As Double, _
                             VolatilityFutures2 As Double, _
                             Correlation As Double) As Double

            sOptions_SpreadApproximation = 0

            Dim F As Double
            Dim F1 As Double
            Dim F2 As Double
            Dim K As Double
            Dim T As Double
            Dim r As Double
            Dim sigma1 As Double
            Dim sigma2 As Double
            Dim rho As Double
            Dim sigma As Double = 0.0#

            F1 = FuturesPrice1
            F2 = FuturesPrice2
            K = StrikePrice
            T = TimeToMaturity
            r = RiskFreeRate
            sigma1 = VolatilityFutures1
            sigma2 = VolatilityFutures2
            rho = Correlation

            ' Effective volatility of the ratio. Asset 2's volatility is scaled by its weight
            ' F2/(F2 + K) in the combined leg: F2 = 100 and K = 20 give a weight of 0.833, so
            ' sigma2 = 0.3 counts as 0.25. F2 + K must not be 0.
            sigma = Math.Sqrt((sigma1 ^ 2) + ((sigma2 * F2) / (F2 + K)) ^ 2 - 2 * rho * sigma1 * sigma2 * F2 / (F2 + K))
            ' With F1 = 120, F2 = 100 and K = 20, F = 1 and the spread option is at the money.
            F = F1 / (F2 + K)
            ' Passes the ratio F, 1, the rate and 0 into the single-asset pricer, then multiplies
            ' by F2 + K to turn the per-unit value back into price terms.
            sOptions_SpreadApproximation = sOptions_GeneralizedBlackScholes(CallOrPut, F, 1, T, r, 0, sigma) * (F2 + K)

        End Function


#End Region

#Region "Options on Lookbacks"

        'CallOrPut : put, call
        'AssetPrice is the price of the asset
        'AssetPriceMinimum is the minimum of the asset until now
        'AssetPriceMaximum is the maximum of the asset until now
        'TimeToMaturity is the time until the maturity of the option (annualized)
        'RiskFreeRate is the zero or rate at which we discount cashflow in the future
        'CostOfCarry is the cost of carry for the asset
        'Volatility is the volatility of returns for the asset

        Public Shared Function sOptions_FloatingStrikeLookback( _
                             CallOrPut As String, _
                             AssetPrice As Double, _
                             AssetPriceMinimum As Double, _
                             AssetPriceMaximum As Double, _
                             TimeToMaturity As Double, _
                             RiskFreeRate As Double, _
                             CostOfCarry As Double, _
                             Volatility As Double) As Double

            ' Stays 0 when CallOrPut starts with neither C nor P in any case. An empty CallOrPut
            ' makes Substring(0, 1) throw.
            sOptions_FloatingStrikeLookback = 0

            Dim S As Double
            Dim X As Double
            Dim Smin As Double
            Dim Smax As Double
            Dim T As Double
            Dim r As Double
            Dim b As Double
            Dim sigma As Double

            S = AssetPrice
            Smin = AssetPriceMinimum
            Smax = AssetPriceMaximum
            T = TimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            sigma = Volatility

            Dim d1 As Double
            Dim d2 As Double

            ' Only the first letter matters, so "call", "Call" and "c" all choose the call. The
            ' call's floating strike is the running minimum, the put's the running maximum.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                X = Smin
            Else
                If UCase(CallOrPut).Substring(0, 1) = "P" Then
                    X = Smax
                End If
            End If

            ' Standard d1 and d2 of S against the observed extreme X over the remaining life T.
            d1 = (Math.Log(S / X) + (b + sigma ^ 2 / 2) * T) / (sigma * Math.Sqrt(T))
            d2 = d1 - sigma * Math.Sqrt(T)

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' The first two terms are a vanilla call struck at the running minimum. The third
                ' term is the value of the minimum still falling, built from the reflection factor
                ' (S/X)^(−2b/sigma²). The sigma²/(2b) factor needs a nonzero cost of carry.
                sOptions_FloatingStrikeLookback = S * Math.Exp((b - r) * T) * sCDF_StandardNormal(d1) - X * Math.Exp(-r * T) * sCDF_StandardNormal(d2) + Math.Exp(-r * T) * sigma ^ 2 / (2 * b) * S * ((S / X) ^ (-2 * b / sigma ^ 2) * sCDF_StandardNormal(-d1 + 2 * b / sigma * Math.Sqrt(T)) - Math.Exp(b * T) * sCDF_StandardNormal(-d1))
            Else
                If UCase(CallOrPut).Substring(0, 1) = "P" Then
                    ' Mirror of the call: a vanilla put struck at the running maximum plus the
                    ' value of the maximum still rising, with every normal argument sign-flipped.
                    sOptions_FloatingStrikeLookback = X * Math.Exp(-r * T) * sCDF_StandardNormal(-d2) - S * Math.Exp((b - r) * T) * sCDF_StandardNormal(-d1) + Math.Exp(-r * T) * sigma ^ 2 / (2 * b) * S * (-((S / X) ^ (-2 * b / sigma ^ 2)) * sCDF_StandardNormal(d1 - 2 * b / sigma * Math.Sqrt(T)) + Math.Exp(b * T) * sCDF_StandardNormal(d1))
                End If
            End If

        End Function

        '*************************************************************

        'CALL_FIXED

        'AssetPrice is the price of the asset
        'AssetPriceMinimum is the minimum of the asset until now
        'AssetPriceMaximum is the maximum of the asset until now
        'StrikePrice is the strike price
        'TimeToMaturity is the time until the maturity of the option (annualized)
        'RiskFreeRate is the zero or rate at which we discount cashflow in the future
        'CostOfCarry is the cost of carry for the asset
        'Volatility is the volatility of returns for the asset

        Public Shared Function sOptions_FixedStrikeLookback( _
                             CallOrPut As String, _
                             AssetPrice As Double, _
                             AssetPriceMinimum As Double, _
                             AssetPriceMaximum As Double, _
                             StrikePrice As Double, _
                             TimeToMaturity As Double, _
                             RiskFreeRate As Double, _
                             CostOfCarry As Double, _
                             Volatility As Double) As Double

            ' Stays 0 when CallOrPut starts with neither C nor P.
            sOptions_FixedStrikeLookback = 0

            Dim S As Double
            Dim X As Double
            Dim Smin As Double
            Dim Smax As Double
            Dim K As Double
            Dim T As Double
            Dim r As Double
            Dim b As Double
            Dim sigma As Double

            S = AssetPrice
            Smin = AssetPriceMinimum
            Smax = AssetPriceMaximum
            K = StrikePrice
            T = TimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            sigma = Volatility

            Dim d1 As Double
            Dim d2 As Double
            Dim d3 As Double
            Dim d4 As Double

            ' The fixed-strike call pays on the maximum and the put on the minimum, the reverse of
            ' the floating-strike choice.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                X = Smax
            Else
                If UCase(CallOrPut).Substring(0, 1) = "P" Then
                    X = Smin
                End If
            End If

            ' d1 and d2 measure S against the strike K; d3 and d4 measure S against the extreme
            ' reached so far. Which pair is used depends on where K sits relative to that extreme.
            d1 = (Math.Log(S / K) + (b + sigma ^ 2 / 2) * T) / (sigma * Math.Sqrt(T))
            d2 = d1 - sigma * Math.Sqrt(T)
            d3 = (Math.Log(S / X) + (b + sigma ^ 2 / 2) * T) / (sigma * Math.Sqrt(T))
            d4 = d3 - sigma * Math.Sqrt(T)

            ' If the strike is still above the maximum so far, nothing is locked in yet, and the
            ' price is a vanilla call on K plus the value of the maximum rising further.
            If (UCase(CallOrPut).Substring(0, 1) = "C") And (K > X) Then
                sOptions_FixedStrikeLookback = S * Math.Exp((b - r) * T) * sCDF_StandardNormal(d1) - K * Math.Exp(-r * T) * sCDF_StandardNormal(d2) + S * Math.Exp(-r * T) * (sigma ^ 2) / (2 * b) * (-((S / K) ^ (-2 * b / (sigma ^ 2))) * sCDF_StandardNormal(d1 - (2 * b / sigma) * Math.Sqrt(T)) + Math.Exp(b * T) * sCDF_StandardNormal(d1))
            Else
                ' Once the maximum has reached or passed K, X − K is already earned and is added
                ' discounted. For example, Smax = 110 and K = 100 lock in 10·e^(−rT), and the
                ' remaining terms value further rises of the maximum above X.
                If (UCase(CallOrPut).Substring(0, 1) = "C") And (K <= X) Then
                    sOptions_FixedStrikeLookback = Math.Exp(-r * T) * (X - K) + S * Math.Exp((b - r) * T) * sCDF_StandardNormal(d3) - Math.Exp(-r * T) * X * sCDF_StandardNormal(d4) + S * Math.Exp(-r * T) * (sigma ^ 2) / (2 * b) * (-((S / X) ^ (-2 * b / (sigma ^ 2))) * sCDF_StandardNormal(d3 - (2 * b / sigma) * Math.Sqrt(T)) + Math.Exp(b * T) * sCDF_StandardNormal(d3))
                Else
                    ' A put with strike below the minimum so far has nothing locked in and is
                    ' priced against K. Its second term rewrites N(−d2) as N(−d1 + sigma·√T).
                    If (UCase(CallOrPut).Substring(0, 1) = "P") And (K < X) Then
                        sOptions_FixedStrikeLookback = -S * Math.Exp((b - r) * T) * sCDF_StandardNormal(-d1) + K * Math.Exp(-r * T) * sCDF_StandardNormal(-d1 + sigma * Math.Sqrt(T)) + S * Math.Exp(-r * T) * (sigma ^ 2) / (2 * b) * ((S / K) ^ (-2 * b / (sigma ^ 2)) * sCDF_StandardNormal(-d1 + (2 * b / sigma) * Math.Sqrt(T)) - Math.Exp(b * T) * sCDF_StandardNormal(-d1))
                    Else
                        ' Once the minimum has fallen to K or below, K − X is locked in and
                        ' discounted, and the rest values further falls of the minimum below X.
                        If (UCase(CallOrPut).Substring(0, 1) = "P") And (K >= X) Then
                            sOptions_FixedStrikeLookback = Math.Exp(-r * T) * (K - X) - S * Math.Exp((b - r) * T) * sCDF_StandardNormal(-d3) + Math.Exp(-r * T) * X * sCDF_StandardNormal(-d3 + sigma * Math.Sqrt(T)) + Math.Exp(-r * T) * (sigma ^ 2) / (2 * b) * S * ((S / X) ^ (-2 * b / (sigma ^ 2)) * sCDF_StandardNormal(-d3 + (2 * b / sigma) * Math.Sqrt(T)) - Math.Exp(b * T) * sCDF_StandardNormal(-d3))
                        End If
                    End If
                End If
            End If

        End Function

        'CallOrPut : put, call
        'AssetPrice is the price of the asset
        'AssetPriceMinimum is the minimum of the asset until now
        'AssetPriceMaximum is the maximum of the asset until now
        'TimeToMaturity is the time until the maturity of the option (annualized)
        'RiskFreeRate is the zero or rate at which we discount cashflow in the future
        'CostOfCarry is the cost of carry for the asset
        'Volatility is the volatility of returns for the asset
        'LengthLookbackPeriod is the length of the lookback period
        'AboveBellowActualExtremum is the is the actual extremum
        '                          greater or equal than 1 if it is call
        '                          less or equal than one if it is put

        Public Shared Function sOptions_PartialFloatLB( _
                             CallOrPut As String, _
                             AssetPrice As Double, _
                             AssetPriceMinimum As Double, _
                             AssetPriceMaximum As Double, _
                             LengthLookbackPeriod As Double, _
                             TimeToMaturity As Double, _
                             RiskFreeRate As Double, _
                             CostOfCarry As Double, _
                             Volatility As Double, _
                             AboveBellowActualExtremum As Double) As Object

            ' Returns an Object that holds the Double sum of the three terms below. It stays 0.0
            ' when CallOrPut starts with neither C nor P, since the terms then keep their default
            ' of 0.
            Dim S As Double
            Dim X As Double
            Dim Smin As Double
            Dim Smax As Double
            Dim t1 As Double
            Dim T As Double
            Dim r As Double
            Dim b As Double
            Dim sigma As Double
            Dim y As Double

            S = AssetPrice
            Smin = AssetPriceMinimum
            Smax = AssetPriceMaximum
            t1 = LengthLookbackPeriod
            T = TimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            sigma = Volatility
            y = AboveBellowActualExtremum
            sOptions_PartialFloatLB = 0.0#

            Dim Alfa1 As Double
            Dim Alfa2 As Double
            Dim d1 As Double
            Dim d2 As Double
            Dim Y1 As Double
            Dim Y2 As Double
            Dim e1 As Double
            Dim e2 As Double
            Dim term1 As Double
            Dim term2 As Double
            Dim term3 As Double

            ' As in the full floating-strike lookback, the call uses the running minimum and the
            ' put the running maximum.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                X = Smin
            Else
                If UCase(CallOrPut).Substring(0, 1) = "P" Then
                    X = Smax
                End If
            End If

            ' Three horizons meet here: Alfa terms run over the whole life T, d terms over the
            ' lookback length t1, and Y terms over the remainder T − t1. t1 must lie strictly
            ' between 0 and T for every square root and division to be finite.
            Alfa1 = (Math.Log(S / X) + (b + (sigma ^ 2) / 2) * T) / (sigma * Math.Sqrt(T))
            Alfa2 = Alfa1 - sigma * Math.Sqrt(T)
            Y1 = (b + sigma ^ 2 / 2) * (T - t1) / (sigma * Math.Sqrt(T - t1))
            Y2 = Y1 - sigma * Math.Sqrt(T - t1)
            d1 = (Math.Log(S / X) + (b + sigma ^ 2 / 2) * t1) / (sigma * Math.Sqrt(t1))
            d2 = d1 - sigma * Math.Sqrt(t1)
            ' e1 and e2 shift the arguments by log(y) in standard-deviation units. With y = 1 both
            ' are 0 and y^(2b/sigma²) is 1, so the strike is the extreme itself. The caller's
            ' comment expects y ≥ 1 for a call and y ≤ 1 for a put.
            e1 = Math.Log(y) / (sigma * Math.Sqrt(T))
            e2 = Math.Log(y) / (sigma * Math.Sqrt(T - t1))

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' Vanilla-style part: the discounted asset forward against a strike of y·X, each
                ' with its probability over the full life.
                term1 = S * Math.Exp((b - r) * T) * sCDF_StandardNormal(Alfa1 - e1) - y * X * Math.Exp(-r * T) * sCDF_StandardNormal(Alfa2 - e1)

                ' Extreme-movement part. The first bivariate term correlates the lookback window
                ' with the full life through √(t1/T). The next two use −√(1 − t1/T), the
                ' correlation between the full life and the period after the window ends. The
                ' sigma²/(2b) factor needs a nonzero cost of carry.
                term2 = Math.Exp(-r * T) * (sigma ^ 2) / (2 * b) * y * S * ((S / X) ^ (-2 * b / sigma ^ 2) * sCDF_BivariateStandardNormal(-d1 + (2 * b * Math.Sqrt(t1)) / sigma, -Alfa1 + (2 * b * Math.Sqrt(T)) / sigma - e1, Math.Sqrt(t1 / T)) - Math.Exp(b * T) * y ^ (2 * b / sigma ^ 2) * sCDF_BivariateStandardNormal(-Alfa1 - e1, Y1 + e2, -Math.Sqrt(1 - t1 / T))) + (S * Math.Exp((b - r) * T) * sCDF_BivariateStandardNormal(-Alfa1 + e1, Y1 - e2, -Math.Sqrt(1 - t1 / T)))

                ' Correction for paths where the extreme is set inside the window. It combines a
                ' bivariate strike term with a product of independent normals over the window and
                ' the remainder; e^(−b(T − t1)) discounts the carry over the part after the
                ' window.
                term3 = Math.Exp(-r * T) * y * X * sCDF_BivariateStandardNormal(-d2, Alfa2 - e1, -Math.Sqrt(t1 / T)) - Math.Exp(-b * (T - t1)) * Math.Exp((b - r) * T) * (1 + (sigma ^ 2 / (2 * b))) * y * S * sCDF_StandardNormal(Y2 - e2) * sCDF_StandardNormal(-d1)

            Else
                If UCase(CallOrPut).Substring(0, 1) = "P" Then
                    ' The put branch mirrors each call term with the normal argument signs
                    ' reversed and the sign of each term flipped.
                    term1 = y * X * Math.Exp(-r * T) * sCDF_StandardNormal(-Alfa2 + e1) - S * Math.Exp((b - r) * T) * sCDF_StandardNormal(-Alfa1 + e1)

                    term2 = -Math.Exp(-r * T) * sigma ^ 2 / (2 * b) * y * S * ((S / X) ^ (-2 * b / sigma ^ 2) * sCDF_BivariateStandardNormal(d1 - (2 * b * Math.Sqrt(t1)) / sigma, Alfa1 - (2 * b * Math.Sqrt(T)) / sigma + e1, Math.Sqrt(t1 / T)) - Math.Exp(b * T) * y ^ (2 * b / sigma ^ 2) * sCDF_BivariateStandardNormal(Alfa1 + e1, -Y1 - e2, -Math.Sqrt(1 - t1 / T))) - S * Math.Exp((b - r) * T) * sCDF_BivariateStandardNormal(Alfa1 - e1, -Y1 + e2, -Math.Sqrt(1 - t1 / T))

                    term3 = -Math.Exp(-r * T) * y * X * sCDF_BivariateStandardNormal(d2, -Alfa2 + e1, -Math.Sqrt(t1 / T)) + Math.Exp(-b * (T - t1)) * Math.Exp((b - r) * T) * (1 + (sigma ^ 2 / (2 * b))) * y * S * sCDF_StandardNormal(-Y2 + e2) * sCDF_StandardNormal(d1)

                End If
            End If

            ' The price is the sum of the three parts, boxed into the Object return value.
            sOptions_PartialFloatLB = term1 + term2 + term3

        End Function

#End Region

    End Class
End Class
