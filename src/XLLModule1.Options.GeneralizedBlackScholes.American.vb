Imports System.Math
Imports Extreme.Mathematics
Imports AddinExpress.MSO

Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer
        ''' <summary>
        ''' b = r gives the stock model, b = r - q a continuous yield, and b = 0 an option on a
        ''' futures contract.
        ''' </summary>
        Public Shared Function sOptions_GeneralizedBlackScholes(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
        ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
        ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1, d2 As Double
            Dim result As Double = 0

            ' S, X, v and T must all be positive. T = 0 or v = 0 divides by zero, so d1 is
            ' infinite or NaN rather than giving intrinsic value. For S = X = 100, T = 1 and r = b
            ' = 0.05 with v = 0.2: d1 = 0.35, d2 = 0.15, and the call ≈ 10.45.
            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
            d2 = d1 - v * Sqrt(T)

            ' Only the first letter of CallOrPut counts, case-insensitive. Any other letter
            ' returns 0, and an empty string makes Substring throw.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                result = S * Exp((b - r) * T) * sCDF_StandardNormal(d1) - X * Exp(-r * T) * sCDF_StandardNormal(d2)

            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                result = X * Exp(-r * T) * sCDF_StandardNormal(-d2) - S * Exp((b - r) * T) * sCDF_StandardNormal(-d1)

            End If

            Return result

        End Function

        Public Shared Function sOptions_GeneralizedBlackScholesDelta(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1 As Double
            Dim result As Double = 0

            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                result = Exp((b - r) * T) * sCDF_StandardNormal(d1)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                ' The put delta is the call delta minus Exp((b - r) * T), so it lies between
                ' -Exp((b - r) * T) and 0.
                result = Exp((b - r) * T) * (sCDF_StandardNormal(d1) - 1)
            End If

            Return result

        End Function


        Public Shared Function sOptions_GeneralizedBlackScholesGamma(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1 As Double
            Dim result As Double = 0

            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))

            ' Gamma is the same for calls and puts, so CallOrPut takes no part beyond keeping the
            ' common argument list.
            result = Exp((b - r) * T) * sPDF_StandardNormal(d1) / (S * v * Sqrt(T))

            Return result

        End Function

        Public Shared Function sOptions_GeneralizedBlackScholesTheta(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1, d2 As Double
            Dim result As Double = 0

            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
            d2 = d1 - v * Sqrt(T)

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' Theta is the change in value as time passes, that is minus the derivative in T.
                ' It is per year, so divide by 365 for a daily figure.
                result = -S * Exp((b - r) * T) * sPDF_StandardNormal(d1) * v / (2 * Sqrt(T)) _
                - (b - r) * S * Exp((b - r) * T) * sCDF_StandardNormal(d1) _
                - r * X * Exp(-r * T) * sCDF_StandardNormal(d2)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                result = -S * Exp((b - r) * T) * sPDF_StandardNormal(d1) * v / (2 * Sqrt(T)) _
                    + (b - r) * S * Exp((b - r) * T) * sCDF_StandardNormal(-d1) _
                    + r * X * Exp(-r * T) * sCDF_StandardNormal(-d2)
            End If
            Return result

        End Function

        Public Shared Function sOptions_GeneralizedBlackScholesVega(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1 As Double
            Dim result As Double = 0

            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))

            ' Vega is per 1.00 of volatility, so divide by 100 for one volatility point. It is the
            ' same for calls and puts.
            result = S * Exp((b - r) * T) * sPDF_StandardNormal(d1) * Sqrt(T)

            Return result

        End Function

        Public Shared Function sOptions_GeneralizedBlackScholesRho(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1, d2 As Double
            Dim result As Double = 0

            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
            d2 = d1 - v * Sqrt(T)

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' With b nonzero, rho is taken with b moving one-for-one with r, as in b = r or b
                ' = r - q with q held fixed.
                If b <> 0 Then
                    result = T * X * Exp(-r * T) * sCDF_StandardNormal(d2)
                Else
                    ' With b = 0 only the discount factor depends on r, so rho is -T times the
                    ' value. A call worth 10 with T = 0.5 has rho -5.
                    result = -T * sOptions_GeneralizedBlackScholes(CallOrPut, S, X, T, r, b, v)
                End If

                'interchanged d2 and d1. see page 48 in Espen Haug

            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                If b <> 0 Then
                    result = -T * X * Exp(-r * T) * sCDF_StandardNormal(-d2)
                Else
                    result = -T * sOptions_GeneralizedBlackScholes(CallOrPut, S, X, T, r, b, v)
                End If

            End If

            Return result

        End Function


        Public Shared Function sOptions_GeneralizedBlackScholesCarry(ByVal CallOrPut As String, ByVal AssetPrice As Double, _
ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim d1 As Double
            Dim result As Double = 0

            d1 = (Log(S / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' This is the sensitivity to the cost of carry b: positive for calls, negative for
                ' puts.
                result = T * S * Exp((b - r) * T) * sCDF_StandardNormal(d1)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                result = -T * S * Exp((b - r) * T) * sCDF_StandardNormal(-d1)
            End If

            Return result

        End Function

        Public Shared Function sOptions_French(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, _
        ByVal CalendarTime As Double, ByVal TradingTime As Double, _
        ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            '---------------------------------------------------------------------------------------------------------------------------------------
            ' Discription: calculates European option values on common stocks and stock indexes.
            ' Source: Numerical Methods in Finance and Economics, A MATLAB-Based Introduction, 2nd Edition, Paolo Brandimarte, John Wiley and Sons, NY 2006.
            '---------------------------------------------------------------------------------------------------------------------------------------
            ' $OptionType		You have to specify "c" for a call and "p" for a put option
            ' $AssetPrice		The current stock price
            ' $StrikePrice	        The Exercise price of the option
            ' $CalendarTime	 	Time to maturity as a share of a year (e.g. 0.25 for three months)
            ' $TradingTime    	Number of trading days to maturity as a share of a year (e.g. 63/252)
            ' $RiskFreeRate		The continuously compounded yearly return of the risk-free asset
            ' $CostOfCarry		Cost of carry
            ' $Volatility		    Standard deviation of the stocks return
            '---------------------------------------------------------------------------------------------------------------------------------------

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = CalendarTime
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry
            Dim Tau As Double = TradingTime

            Dim d1, d2 As Double
            Dim result As Double = 0

            ' Drift and discounting run on calendar time T, and variance on trading time Tau. For
            ' 63 trading days, Tau = 63/252 = 0.25. With Tau = T this is the generalized
            ' Black-Scholes formula.
            d1 = (Log(S / X) + b * T + v ^ 2 / 2 * Tau) / (v * Sqrt(Tau))
            d2 = d1 - v * Sqrt(Tau)

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                result = S * Exp((b - r) * T) * sCDF_StandardNormal(d1) - X * Exp(-r * T) * sCDF_StandardNormal(d2)

            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                result = X * Exp(-r * T) * sCDF_StandardNormal(-d2) - S * Exp((b - r) * T) * sCDF_StandardNormal(-d1)

            End If
            Return result

        End Function


        Public Shared Function sOptions_JumpDiffusion(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, _
        ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal Volatility As Double, _
        ByVal JumpsPerYear As Double, ByVal PercentOfTotalVolatility As Double) As Double
            '-------------------------------------------------------------------------------------------------------------------------------------
            ' Source: Numerical Methods in Finance and Economics, A MATLAB-Based Introduction, 2nd Edition, Paolo Brandimarte, John Wiley and Sons, NY 2006.
            '-------------------------------------------------------------------------------------------------------------------------------------
            ' $OptionType		You have to specify "c" for a call and "p" for a put option
            ' $AssetPrice		The current stock price
            ' $StrikePrice	    The Exercise price of the option
            ' $TimeToMaturity	Time to maturity as a share of a year (e.g. 0.25 for three months)
            ' $RiskFreeRate		The continuously compounded yearly return of the risk-free asset		
            ' $Volatility	    Standard deviation of the stocks return		
            ' $JumpsPerYear	    Number of jumps in the underlying process per year	
            ' $PercentOfTotalVolatilityattributable to jump risk	
            '-------------------------------------------------------------------------------------------------------------------------------------

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim Lambda As Double = JumpsPerYear
            Dim alpha As Double = PercentOfTotalVolatility

            Dim delta, vstar, n As Double
            Dim result As Double = 0

            ' Lambda*delta^2 equals alpha*v^2, so the jump variance is the share alpha of the
            ' total variance and vstar^2 is (1 - alpha)*v^2. For v = 0.3, alpha = 0.25 and Lambda
            ' = 5: delta^2 = 0.0045, delta ≈ 0.0671, and vstar ≈ 0.2598. Lambda must be positive
            ' and alpha must lie in 0 to 1, otherwise Sqrt gets a non-finite or negative value and
            ' the result is NaN.
            delta = Sqrt(alpha * v ^ 2 / Lambda)
            vstar = Sqrt(v ^ 2 - Lambda * delta ^ 2)

            Dim n1 As Integer = 0
            Dim Sum As Double = 0
            Dim w As Double = Exp(-Lambda * T)
            Dim term As Double = 0
            ' The series runs for at least 11 terms (n1 = 0 to 10) and goes on while a further
            ' term still changes the sum, so the Poisson weight of many jumps is kept.
            Do While n1 <= 10 Or Sum + term > Sum
                ' Conditional on n1 jumps, n1*delta^2 of extra variance is spread over T, which
                ' gives the per-year volatility for this term.
                n = Sqrt(vstar ^ 2 + delta ^ 2 * (n1 / T))
                ' The carry is passed as r, so the underlying is priced as a stock without
                ' dividends, and CostOfCarry is not an input here. Each term is a Black-Scholes
                ' value weighted by the Poisson probability of n1 jumps in T.
                term = w * sOptions_GeneralizedBlackScholes(CallOrPut, S, X, T, r, r, n)
                Sum += term
                w *= Lambda * T / (n1 + 1)
                n1 += 1

            Loop

            result = Sum

            Return result

        End Function


        ''' <summary>
        ''' Declared without a return type, so it returns Object.
        ''' </summary>
        Public Shared Function sOptions_MiltersenSchwartz(ByVal CallOrPut As String, ByVal PriceZCB As Double, ByVal FuturesPrice As Double, _
        ByVal StrikePrice As Double, ByVal TimeToOptionMaturity As Double, ByVal TimeToFuturesMaturity As Double, _
        ByVal VolSpotCmdty As Double, ByVal VolFutureConvYield As Double, ByVal VolForwardRate As Double, _
        ByVal CorrelCmdtyAndConvYield As Double, ByVal CorrelCmdtyAndForward As Double, _
        ByVal CorrelConvYieldAndForward As Double, ByVal SpeedMeanRevConvYield As Double, ByVal SpeedMeanRevForwardRates As Double)
            '------------------------------------------------------------------------------------------------------------------------
            '   This file computes the price of European futures options under
            '   the model by Miltersen, Sandmann, and Schwartz (1997)
            '------------------------------------------------------------------------------------------------------------------------
            '   $PriceZCB		The current price of a zero coupon bond maturing at the option's expiry date
            '   $FuturesPrice	The current futures price of the underlying commodity
            '   $StrikePrice	The option's strike price
            '   $TimeToOptionMaturity	Time to option maturity as a share of a year (e.g. 0.25 for three months)
            '  	$TimeToFuturesMaturity	Time to futures maturity as a share of a year (note that the futures maturity must be greater or
            '                                          equal to the option maturity)
            '
            '	$VolSpotCmdty	Instantaneous volatility of the spot price of the commodity
            '	$VolFutureConvYield	Volatility of futures convenience yield
            '	$VolForwardRate		Volatility of forward rate
            '	$CorrelCmdtyAndConvYield    Correlation bet. spot prices and convenience yield
            '	$CorrelCmdtyAndForward	Correlation bet. spot prices and forward rates
            '	$CorrelConvYieldAndForward      Correlation bet. convenience yield and forward rate
            '	$SpeedMeanRevConvYield      Speed of mean reversion of convenience yield (k)
            '	$SpeedMeanRevForwardRates   Speed of mean reversion of forward rates (m)	
            '-------------------------------------------------------------------------------------------------------------------------------------

            Dim Pt As Double = PriceZCB
            Dim F As Double = FuturesPrice
            Dim K As Double = StrikePrice
            Dim Tex As Double = TimeToOptionMaturity
            Dim Tf As Double = TimeToFuturesMaturity
            Dim sigmas As Double = VolSpotCmdty
            Dim sigmax As Double = VolFutureConvYield
            Dim sigmal As Double = VolForwardRate
            Dim rhoSx As Double = CorrelCmdtyAndConvYield
            Dim rhoSL As Double = CorrelCmdtyAndForward
            Dim rhoxL As Double = CorrelConvYieldAndForward
            Dim kappa As Double = SpeedMeanRevConvYield
            Dim m As Double = SpeedMeanRevForwardRates

            Dim d1, d2, V, I3 As Double
            Dim result As Double = 0

            ' V is the total variance of the log futures price up to option expiry, and V =
            ' Sqrt(V) further down turns it into a standard deviation. kappa and m must be nonzero
            ' because the formula divides by both. The header requires Tf >= Tex.
            V = sigmas ^ 2 * Tex + 2 * sigmas * (sigmal * rhoSL * 1 / m * (Tex - 1 / m _
                * Exp(-m * Tf) * (Exp(m * Tex) - 1)) - sigmax * rhoSx * 1 / kappa _
                * (Tex - 1 / kappa * Exp(-kappa * Tf) * (Exp(kappa * Tex) - 1))) + sigmax ^ 2 _
                * 1 / (kappa ^ 2) * (Tex + 1 / (2 * kappa) * Exp(-2 * kappa * Tf) * (Exp(2 * kappa * Tex) - 1) _
                - 2 / kappa * Exp(-kappa * Tf) * (Exp(kappa * Tex) - 1)) + sigmal ^ 2 * 1 / (m ^ 2) _
                * (Tex + 1 / (2 * m) * Exp(-2 * m * Tf) * (Exp(2 * m * Tex) - 1) _
                   - 2 / m * Exp(-m * Tf) * (Exp(m * Tex) - 1)) - 2 * sigmax _
                       * sigmal * rhoxL * 1 / kappa * 1 / m * (Tex - 1 / kappa * Exp(-kappa * Tf) * (Exp(kappa * Tex) - 1) _
                      - 1 / m * Exp(-m * Tf) * (Exp(m * Tex) - 1) + 1 / (kappa + m) _
                          * Exp(-(kappa + m) * Tf) * (Exp((kappa + m) * Tex) - 1))

            ' I3 enters only as F * Exp(-I3). With I3 = 0 the result is Black's futures formula
            ' with total volatility V, discounted by Pt.
            I3 = sigmal * 1 / m * (sigmas * rhoSL * (Tex - 1 / m * (1 - Exp(-m * Tex))) _
                + sigmal * 1 / m _
                    * (Tex - 1 / m * Exp(-m * Tf) * (Exp(m * Tex) - 1) - 1 / m * (1 - Exp(-m * Tex)) _
                       + 1 / (2 * m) * Exp(-m * Tf) * (Exp(m * Tex) - Exp(-m * Tex))) _
                   - sigmax * rhoxL * 1 / kappa * (Tex - 1 / kappa * Exp(-kappa * Tf) * (Exp(kappa * Tex) - 1) _
                      - 1 / m * (1 - Exp(-m * Tex)) + 1 / (kappa + m) _
                          * Exp(-kappa * Tf) * (Exp(kappa * Tex) - Exp(-m * Tex))))

            ' A negative variance gives NaN here, and zero variance makes d1 and d2 divide by
            ' zero.
            V = Sqrt(V)

            d1 = (Log(F / K) - I3 + V ^ 2 / 2) / V
            d2 = (Log(F / K) - I3 - V ^ 2 / 2) / V

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                result = Pt * (F * Exp(-I3) * sCDF_StandardNormal(d1) - K * sCDF_StandardNormal(d2))
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                result = Pt * (K * sCDF_StandardNormal(-d2) - F * Exp(-I3) * sCDF_StandardNormal(-d1))
            End If

            Return result

        End Function


        Public Shared Function sOptions_RollGeskeWhaley(ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal TimeToDividendPayout As Double, ByVal TimeToOptionExpiration As Double, ByVal RiskFreeRate As Double, ByVal CashDividend As Double, ByVal Volatility As Double) As Double
            'American Call Option on Stock with one Dividend Payment
            'Warning: This function produces sensible results only if you assign a generous dividend (for equal parties avoid exercise) to it.
            ' Source: Espen Gaarder Haug (2007): Option Pricing formulas - Second Edition, McGraw Hill, New York,
            '-------------------------------------------------------------------------------------------------------------------------------------
            ' AssetPrice : the current stock price
            ' StrikePrice: the exercise price of the option
            ' TimeToDividendPayout: time to dividend payment in years (e.g. 0.25 for three months)
            ' TimeToOptionExpiration: time to option expiration in years (e.g. 0.5 for six months)
            ' RiskFreeRate: the continuously yearly compounded yearly return of the risk-free asset
            ' CashDividend: return
            ' Volatility: standard deviation of the asset return
            '-------------------------------------------------------------------------------------------------------------------------------------

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim Td As Double = TimeToDividendPayout
            Dim T As Double = TimeToOptionExpiration
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim D As Double = CashDividend
            Dim d1, d2, d3, d4, Sastar, E1 As Double
            Dim a1, b1, x1 As Double
            Dim amax, bmax As Double
            Dim result As Double = 0

            amax = 100000000.0
            bmax = 0.00001

            ' Sastar is the stock price less the present value of the dividend, and the European
            ' parts are priced on it. Td must lie between 0 and T, otherwise Sqrt(Td) and Sqrt(Td
            ' / T) in the formula below are undefined.
            Sastar = S - D * Exp(-r * Td)

            ' If the dividend is no larger than the interest earned on the strike between Td and
            ' T, early exercise is never optimal and the European value on Sastar is used. For X =
            ' 100, r = 0.05 and T - Td = 0.5 the threshold is 100*(1 - e^-0.025) ≈ 2.47.
            If D <= X * (1.0 - Exp(-r * (T - Td))) Then
                result = sOptions_BlackScholes("c", Sastar, X, T, r, v) 'value of Black-S for underlying S
            Else
                E1 = sOptions_BlackScholes("c", S, X, T - Td, r, v)
                a1 = S
                Do While ((E1 - a1 - D + X) > 0) And (a1 < amax)
                    ' ' Finding upper bound a, magic value limited to 100,000,000

                    a1 = a1 * 2
                    E1 = sOptions_BlackScholes("c", a1, X, (T - Td), r, v)
                Loop
                If a1 > amax Then
                    result = sOptions_BlackScholes("c", Sastar, X, T, r, v)
                Else
                    b1 = 0
                    x1 = a1 * 0.5
                    E1 = sOptions_BlackScholes("c", x1, X, (T - Td), r, v)
                    ' Bisection between b1 = 0 and a1 keeps the root bracketed. It stops once the
                    ' residual or the bracket width falls to 1e-5 or below.
                    Do While Abs(E1 - x1 - D + X) > bmax And (a1 - b1) > bmax
                        ' Bisection method
                        If (E1 - x1 - D + X) < 0 Then
                            a1 = x1
                        Else
                            b1 = x1
                        End If
                        x1 = (a1 + b1) / 2
                        E1 = sOptions_BlackScholes("c", x1, X, (T - Td), r, v)
                    Loop

                    d1 = (Log(Sastar / X) + (r + v ^ 2 / 2) * T) / (v * Sqrt(T))
                    d2 = d1 - v * Sqrt(T)
                    d3 = (Log(Sastar / x1) + (r + v ^ 2 / 2) * Td) / (v * Sqrt(Td))
                    d4 = d3 - v * Sqrt(Td)
                    ' The correlation -Sqrt(Td / T) links exercise at the dividend date with
                    ' exercise at expiry.
                    result = Sastar * sCDF_StandardNormal(d3) + Sastar * sCDF_BivariateStandardNormal(d1, -d3, -Sqrt(Td / T)) _
                     - X * Exp(-r * T) * sCDF_BivariateStandardNormal(d2, -d4, -Sqrt(Td / T)) _
                     - (X - D) * Exp(-r * Td) * sCDF_StandardNormal(d4)
                End If

            End If
            Return result

        End Function

        ''' <summary>
        ''' Dispatches on the first letter of CallOrPut, and any other letter returns 0.
        ''' </summary>
        Public Shared Function sOptions_BAWAmericanApprox(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, _
        ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, _
        ByVal Volatility As Double) As Double
            '--------------------------------------------------------------------------------------------------------------------------------------------------
            ' Discription: calculates price of an option using the quadratic approximation (Barone-Adesi and Whaley 1987)
            '  This is an approximated American option model so it has some limitations. 
            '   All limitations stated for the quadratic approximation function (Option_QuadraticApproximation) also applies here.
            ' Source: Espen Gaarder Haug (2007): Option Pricing formulas - Second Edition, McGraw Hill, New York,
            '--------------------------------------------------------------------------------------------------------------------------------------------------
            ' $OptionType	You have to specify "c" for a call and "p" for a put option
            '$AssetPrice	The current stock price
            '$StrikePrice   The Exercise price of the option
            '$TimeToMaturity	Time to maturity as a share of a year (e.g. 0.25 for three months)
            '$RiskFreeRate The continuously compounded yearly return of the risk-free asset
            '$CostOfCarry	Cost of carry
            '$Volatility    Standard deviation of the asset return
            '--------------------------------------------------------------------------------------------------------------------------------------------------

            Dim S As Double = AssetPrice
            Dim X As Double = StrikePrice
            Dim T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate
            Dim v As Double = Volatility
            Dim b As Double = CostOfCarry

            Dim result As Double = 0

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                result = sOptions_BAWAmericanCallApprox(S, X, T, r, b, v)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                result = sOptions_BAWAmericanPutApprox(S, X, T, r, b, v)
            End If

            Return result

        End Function

        Private Shared Function sOptions_BAWAmericanCallApprox(ByVal S As Double, ByVal X As Double, ByVal T As Double, ByVal r As Double, ByVal b As Double, ByVal v As Double) As Double
            ' ' S Stock level
            ' ' X: strike price
            ' ' T: time to maturity
            ' ' r: risk-free interest rate
            ' ' b: cost-of-carry rate
            ' ' v: volatility

            Dim result As Double = 0
            Dim Sk, N, K As Double
            Dim d1, Q2, A2 As Double
            ' With b >= r the call is never exercised early, so the European value is exact.
            If b >= r Then
                ' ' Call will not be exercised early
                result = sOptions_GeneralizedBlackScholes("c", S, X, T, r, b, v)
            Else
                ' ' Perform calculation
                Sk = sOptions_Kc(X, T, r, b, v)
                N = 2 * b / v ^ 2
                K = 2 * r / (v ^ 2 * (1 - Exp(-r * T)))
                d1 = (Log(Sk / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
                ' Q2 is the positive root, so the early-exercise premium A2*(S/Sk)^Q2 grows toward
                ' A2 as S approaches Sk.
                Q2 = (-(N - 1) + Sqrt((N - 1) ^ 2 + 4 * K)) / 2
                A2 = Sk / Q2 * (1 - Exp((b - r) * T) * sCDF_StandardNormal(d1))
                ' At or above the critical price Sk the call is exercised at once and is worth S -
                ' X.
                If S < Sk Then
                    result = sOptions_GeneralizedBlackScholes("c", S, X, T, r, b, v) + A2 * (S / Sk) ^ Q2
                Else
                    result = S - X
                End If
            End If
            Return result

        End Function

        ''' <summary>
        ''' Solves for the critical stock price above which the American call is worth exactly S -
        ''' X. It is reached only with b &lt; r, and it needs v &gt; 0 and T &gt; 0.
        ''' </summary>
        Private Shared Function sOptions_Kc(ByVal X As Double, ByVal T As Double, ByVal r As Double, ByVal b As Double, ByVal v As Double) As Double
            Dim result As Double = 0

            Dim ContinueLoop, Si, K, d1, LHS, RHS, bi As Double
            Dim h1, Q21 As Double

            Dim N As Double = 2 * b / v ^ 2
            Dim M As Double = 2 * r / v ^ 2
            Dim Q1inf As Double = (-(N - 1) + Sqrt((N - 1) ^ 2 + 4 * M)) / 2
            ' This is the critical price for infinite maturity. The seed Si moves from X toward it
            ' as h1 grows more negative with b*T and v*Sqrt(T).
            Dim Si1inf As Double = X / (1 - 1 / Q1inf)

            h1 = -(b * T + 2 * v * Sqrt(T)) * X / (Si1inf - X)
            Si = X + (Si1inf - X) * (1 - Exp(h1))
            K = 2 * r / (v ^ 2 * (1 - Exp(-r * T)))
            d1 = (Log(Si / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
            Q21 = (-(N - 1) + Sqrt((N - 1) ^ 2 + 4 * K)) / 2
            LHS = Si - X
            RHS = sOptions_GeneralizedBlackScholes("c", Si, X, T, r, b, v) _
                     + (1 - Exp((b - r) * T) * sCDF_StandardNormal(d1)) * Si / Q21
            bi = Exp((b - r) * T) * sCDF_StandardNormal(d1) * (1 - 1 / Q21) _
                    + (1 - Exp((b - r) * T) * sPDF_StandardNormal(d1) _
                    / (v * Sqrt(T))) / Q21
            ContinueLoop = 0.000001
            ' The loop stops only once |LHS - RHS| is within 1e-6 of X. For X = 100 that means
            ' within 0.0001.
            Do While (Abs(LHS - RHS) / X > ContinueLoop)
                ' Newton step: setting Si - X equal to the tangent RHS + bi*(Snew - Si) and
                ' solving for Snew gives this line. bi is the slope of RHS in Si, so bi = 1 would
                ' divide by zero.
                Si = (X + RHS - bi * Si) / (1 - bi)
                d1 = (Log(Si / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
                LHS = Si - X
                RHS = sOptions_GeneralizedBlackScholes("c", Si, X, T, r, b, v) _
                        + (1 - Exp((b - r) * T) * sCDF_StandardNormal(d1)) * Si / Q21
                bi = Exp((b - r) * T) * sCDF_StandardNormal(d1) * (1 - 1 / Q21) _
                    + (1 - Exp((b - r) * T) * sPDF_StandardNormal(d1) _
                       / (v * Sqrt(T))) / Q21
            Loop
            result = Si
            Return result

        End Function

        ''' <summary>
        ''' Unlike the call, there is no European shortcut here. Sk from sOptions_Kp is the
        ''' boundary, and at or below it the put is worth X - S.
        ''' </summary>
        Private Shared Function sOptions_BAWAmericanPutApprox(ByVal S As Double, ByVal X As Double, ByVal T As Double, ByVal r As Double, ByVal b As Double, ByVal v As Double) As Double

            ' ' S Stock level
            ' ' X: strike price
            ' ' T: time to maturity
            ' ' r: risk-free interest rate
            ' ' b: cost-of-carry rate
            ' ' v: volatility

            Dim result As Double = 0

            Dim Sk As Double = sOptions_Kp(X, T, r, b, v)
            Dim N As Double = 2 * b / v ^ 2
            Dim K As Double = 2 * r / (v ^ 2 * (1 - Exp(-r * T)))
            Dim d1 As Double = (Log(Sk / X) + (b + v ^ 2 / 2) * T) / (v * Sqrt(T))
            ' Q1 is the negative root, so the premium A1*(S/Sk)^Q1 shrinks as S rises above Sk.
            Dim Q1 As Double = (-(N - 1) - Sqrt((N - 1) ^ 2 + 4 * K)) / 2
            Dim A1 As Double = -(Sk / Q1) * (1 - Exp((b - r) * T) * sCDF_StandardNormal(-d1))

            If S > Sk Then
                result = sOptions_GeneralizedBlackScholes("p", S, X, T, r, b, v) + A1 * (S / Sk) ^ Q1
            Else
                result = X - S
            End If

            Return result

        End Function

    End Class

End Class
