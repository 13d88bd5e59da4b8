' Prices a range of exotic and American-style options, with each public function copying its
' worksheet-facing arguments into short local names. It then combines generalized Black-Scholes
' values and deltas with univariate and bivariate standard normal distributions defined elsewhere
' in the container. The chooser and option-on-option formulas first find a critical asset price by
' Newton iteration in a private helper, then feed it into the closed-form expression. The American
' approximation prices calls directly and prices puts by swapping spot with strike and adjusting
' the rates; the American exchange option reuses it with a combined volatility. No state is shared
' between calls.
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports SAFE.XLLModule1.XLLContainer
Imports Extreme
Imports Extreme.Mathematics

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


#Region "Other options"


#Region "American (no dividends)"


        ''' <summary>
        ''' Solves iteratively for the critical asset price below which an American put is worth
        ''' more exercised than held. The seed comes from the perpetual root q1Inf and its boundary
        ''' kInf. The loop then repeats a Newton-type step until the relative gap between the
        ''' intrinsic value X - Sstar and the right-hand side is at most 1e-6 of X. The right-hand
        ''' side is the European put plus the early-exercise term. There is no iteration cap, so the
        ''' loop ends only on convergence. r must be nonzero because K divides by 1 - exp(-rT).
        ''' </summary>
        Private Shared Function sOptions_Kp(ByVal X As Double, T As Double, r As Double, b As Double, v As Double) As Double

            Dim Kp As Double = 0
            Dim bv As Double, d1 As Double, ErrorBand As Double, h1 As Double, K As Double, LHS As Double, mRatio As Double
            Dim nRatio As Double = 2 * b / v ^ 2
            mRatio = 2 * r / v ^ 2
            Dim q1 As Double
            ' q1Inf is the negative root of the same quadratic as q1, but with mRatio in place of
            ' K, which is its infinite-maturity limit. It fixes kInf, the boundary for a perpetual
            ' put.
            Dim q1Inf As Double = (-(nRatio - 1) - Math.Sqrt((nRatio - 1) ^ 2 + 4 * mRatio)) / 2
            Dim RHS As Double, Sstar As Double
            Dim kInf As Double = X / (1 - 1 / q1Inf)
            h1 = (b * T - 2 * v * Math.Sqrt(T)) * X / (X - kInf)
            Sstar = kInf + (X - kInf) * Math.Exp(h1)
            ' K scales mRatio by 1/(1 - exp(-rT)), bringing maturity into the root. For example,
            ' r=0.1, v=0.2, T=1 gives K = 5/0.0952 ≈ 52.5 instead of 5.
            K = 2 * r / (v ^ 2 * (1 - Math.Exp(-r * T)))
            d1 = (Math.Log(Sstar / X) + (b + v ^ 2 / 2) * T) / (v * Math.Sqrt(T))
            q1 = (-(nRatio - 1) - Math.Sqrt((nRatio - 1) ^ 2 + 4 * K)) / 2
            LHS = X - Sstar
            RHS = sOptions_GeneralizedBlackScholes("p", Sstar, X, T, r, b, v) - (1 - Math.Exp((b - r) * T) * sCDF_StandardNormal(-d1)) * Sstar / q1
            ' bv is the slope of RHS with respect to Sstar and serves as the derivative in the
            ' update below.
            bv = -Math.Exp((b - r) * T) * sCDF_StandardNormal(-d1) * (1 - 1 / q1) - (1 + Math.Exp((b - r) * T) * sPDF_StandardNormal(-d1) / (v * Math.Sqrt(T))) / q1

            ErrorBand = 0.000001
            Do While Math.Abs(LHS - RHS) / X > ErrorBand
                ' Comes from linearising X - Snew = RHS + bv*(Snew - Sstar) and solving for Snew,
                ' so each step moves to where the tangent of RHS meets the intrinsic line.
                Sstar = (X - RHS + bv * Sstar) / (1 + bv)
                d1 = (Math.Log(Sstar / X) + (b + v ^ 2 / 2) * T) / (v * Math.Sqrt(T))
                LHS = X - Sstar
                RHS = sOptions_GeneralizedBlackScholes("p", Sstar, X, T, r, b, v) - (1 - Math.Exp((b - r) * T) * sCDF_StandardNormal(-d1)) * Sstar / q1
                bv = -Math.Exp((b - r) * T) * sCDF_StandardNormal(-d1) * (1 - 1 / q1) - (1 + Math.Exp((b - r) * T) * sPDF_StandardNormal(-d1) / (v * Math.Sqrt(T))) / q1
            Loop

            Kp = Sstar
            Return Kp

        End Function
        ''' <summary>
        ''' Dispatches on the first letter of CallOrPut, ignoring case. Any other letter returns 0,
        ''' and an empty string throws from Substring. A put is priced by put-call symmetry as a
        ''' call with spot and strike swapped, rate r-b and carry -b. For example, a put with S=100,
        ''' X=110, r=0.08, b=0.04 becomes a call with S=110, X=100, r=0.04, b=-0.04.
        ''' </summary>
        Public Shared Function sOptions_BSAmericanApprox(CallOrPut As String, AssetPrice As Double, StrikePrice As Double, TimeToMaturity As Double, RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double) As Double

            Dim iAmericanApprox As Double
            Dim S As Double, b As Double, r As Double
            Dim X As Double, v As Double
            Dim T As Double

            S = AssetPrice
            X = StrikePrice
            T = TimeToMaturity
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry


            iAmericanApprox = 0

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                iAmericanApprox = sOptions_BSAmericanCallApprox(S, X, T, r, b, v)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                iAmericanApprox = sOptions_BSAmericanCallApprox(X, S, T, r - b, -b, v)
            End If

            Return iAmericanApprox
        End Function
        ''' <summary>
        ''' Approximates an American call. Q1 is the positive root of the perpetual quadratic, and n
        ''' = Q1/(Q1-1)*X is the infinite-maturity exercise boundary. k = max(X, rX/(r-b)) is the
        ''' short-maturity bound, and the trigger b1 moves from k toward n as T grows. For example,
        ''' r=0.1, b=0, v=0.2 give Q1 ≈ 2.791, n ≈ 1.558X and k = X.
        ''' </summary>
        Private Shared Function sOptions_BSAmericanCallApprox(S As Double, X As Double, T As Double, r As Double, b As Double, v As Double) As Double

            Dim output As Double = 0
            Dim n As Double, k As Double, d1 As Double, Q1 As Double, a1 As Double, b1 As Double


            If (b >= r) Then  'Never optimal to exersice before the end
                output = sOptions_GeneralizedBlackScholes("c", S, X, T, r, b, v)
            Else
                ' Reached only when b < r, so r/(r-b) below is finite and positive.
                Q1 = (0.5 - b / v ^ 2) + Math.Sqrt((b / v ^ 2 - 0.5) ^ 2 + 2 * r / v ^ 2)
                n = Q1 / (Q1 - 1) * X
                k = Math.Max(X, r / (r - b) * X)
                d1 = -(b * T + 2 * v * Math.Sqrt(T)) * k / (n - k)
                b1 = k + (n - k) * (1 - Math.Exp(d1))

                ' a1 makes a1*b1^Q1 equal b1 - X, so the value below the trigger meets the
                ' exercise value S - X at S = b1.
                a1 = (b1 - X) * (b1 ^ (-Q1))

                ' At or above the trigger, immediate exercise is assumed and only intrinsic value
                ' is returned.
                If (S >= b1) Then
                    output = S - X
                Else
                    ' Combines the power term a1*S^Q1 with phi terms. Exponent 1 gives
                    ' asset-settled parts and exponent 0 gives cash parts, at strike X or trigger
                    ' b1, all with the trigger as the reflecting level I.
                    output = a1 * (S ^ Q1) - a1 * sOptions_phi(S, T, Q1, b1, b1, r, b, v) + sOptions_phi(S, T, 1, b1, b1, r, b, v) - _
                sOptions_phi(S, T, 1, X, b1, r, b, v) - X * sOptions_phi(S, T, 0, b1, b1, r, b, v) + X * sOptions_phi(S, T, 0, X, b1, r, b, v)
                End If

            End If

            Return output

        End Function
        Private Shared Function sOptions_phi(S As Double, T As Double, gamma As Double, H As Double, I As Double, r As Double, b As Double, v As Double) As Double

            Dim output As Double = 0
            Dim lambda As Double, d As Double, kappa As Double

            lambda = (-r + gamma * b + 0.5 * gamma * (gamma - 1) * v ^ 2) * T
            d = -(Math.Log(S / H) + (b + (gamma - 0.5) * v ^ 2) * T) / (v * Math.Sqrt(T))
            kappa = 2 * b / (v ^ 2) + (2 * gamma - 1)
            output = Math.Exp(lambda) * (S ^ gamma) * (sCDF_StandardNormal(d) - ((I / S) ^ kappa) * sCDF_StandardNormal(d - 2 * Math.Log(I / S) / (v * Math.Sqrt(T))))

            Return output
        End Function
#End Region

#Region "Jump options"

        ''' <summary>
        ''' Scales the European value by exp(-lambda*T), the Poisson probability of no jump over the
        ''' life. For example, lambda=0.15 and T=1 give a factor of about 0.8607. CallOrPut is
        ''' passed straight to the Black-Scholes routine.
        ''' </summary>
        Public Shared Function sOptions_Executive(CallOrPut As String, AssetPrice As Double, StrikePrice As Double, TimeToMaturity As Double, RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double, JumpRatePerYear As Double) As Double

            Dim executiveValue As Double
            Dim X As Double, b As Double, r As Double, lambda As Double
            Dim v As Double, S As Double
            Dim T As Double

            S = AssetPrice
            X = StrikePrice
            T = TimeToMaturity
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry
            lambda = JumpRatePerYear

            executiveValue = 0

            executiveValue = Math.Exp(-lambda * T) * sOptions_GeneralizedBlackScholes(CallOrPut, S, X, T, r, b, v)

            Return executiveValue
        End Function

#End Region


#Region "Forward start options"
        ''' <summary>
        ''' Values an option that starts at T1 with strike alpha times the spot at that date. By
        ''' price homogeneity, this is a unit-spot option with strike alpha and remaining life T -
        ''' T1, scaled by S*exp((b-r)*T1). For example, alpha=1.1 sets the strike 10% above the spot
        ''' at the start.
        ''' </summary>
        Public Shared Function sOptions_ForwardStartOption(CallOrPut As String, AssetPrice As Double, StrikeAlpha As Double, TimeToForwardStart As Double, TimeToMaturity As Double, RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double) As Double


            Dim forwardStartValue As Double
            Dim S As Double, T1 As Double, T As Double, r As Double, v As Double, b As Double, alpha As Double

            S = AssetPrice
            T1 = TimeToForwardStart
            T = TimeToMaturity
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry
            alpha = StrikeAlpha
            forwardStartValue = 0

            forwardStartValue = S * Math.Exp((b - r) * T1) * sOptions_GeneralizedBlackScholes(CallOrPut, 1, alpha, T - T1, r, b, v)

            Return forwardStartValue
        End Function
        ''' <summary>
        ''' Values a payoff that accrues A per unit of time in which the price is above the strike
        ''' (call) or below it (put), discounted from T. CInt rounds T/deltat to the nearest
        ''' integer, with ties to even. For example, T=1 and deltat=1/365 give 365 sampling steps.
        ''' </summary>
        Public Shared Function sOptions_TimeSwitchOption(CallOrPut As String, AssetPrice As Double, StrikePrice As Double, AccumulatedAmount As Double, TimeToMaturity As Double, _
                                                         ByVal NumberTimeUnitsFulfilled As Integer, ByVal TimeInterval As Double, RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double) As Double


            Dim timeSwitchOption As Double, A As Double, T As Double, r As Double, v As Double, d1 As Double, CP As Integer, x As Double, upperSummationLimit As Integer, j As Integer, b As Double, i As Double, S As Double, deltat As Double

            S = AssetPrice
            x = StrikePrice
            A = AccumulatedAmount
            T = TimeToMaturity
            r = RiskFreeRate
            i = NumberTimeUnitsFulfilled
            v = Volatility
            b = CostOfCarry
            deltat = TimeInterval
            timeSwitchOption = 0
            upperSummationLimit = CInt(T / deltat)
            d1 = 0

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                CP = 1
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                CP = -1
            End If

            ' d1 here is not a Black-Scholes d1. It accumulates deltat times the probability of
            ' being on the paying side of x at each sampled time j*deltat.
            For j = 1 To upperSummationLimit
                d1 += sCDF_StandardNormal(CP * (Math.Log(S / x) + (b - v ^ 2 / 2) * j * deltat) / (v * Math.Sqrt(j * deltat))) * deltat
            Next j

            ' Adds the i units already fulfilled, valued at deltat*A each with the same discount
            ' factor.
            timeSwitchOption = A * Math.Exp(-r * T) * d1 + deltat * A * Math.Exp(-r * T) * i

            Return timeSwitchOption
        End Function

        ''' <summary>
        ''' Values the right to choose at t1 between a call and a put with the same strike X and
        ''' maturity T. The result is a call to T plus a put-like term whose d-value y1 mixes carry
        ''' over T with variance over t1 only. t1 must be positive, because y1 divides by sqrt(t1).
        ''' </summary>
        Public Shared Function sOptions_SimpleChooser(AssetPrice As Double, StrikePrice As Double, ChooserTime As Double, TimeToMaturity As Double, _
                                                      ByVal RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double) As Double

            Dim simpleChooser As Double, d1 As Double, y1 As Double, b As Double, T As Double, r As Double, x As Double, v As Double, t1 As Double, S As Double

            S = AssetPrice
            x = StrikePrice
            t1 = ChooserTime
            T = TimeToMaturity
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry
            simpleChooser = 0

            d1 = (Math.Log(S / x) + (b + v ^ 2 / 2) * T) / (v * Math.Sqrt(T))
            y1 = (Math.Log(S / x) + b * T + v ^ 2 * t1 / 2) / (v * Math.Sqrt(t1))

            simpleChooser = S * Math.Exp((b - r) * T) * sCDF_StandardNormal(d1) - x * Math.Exp(-r * T) * sCDF_StandardNormal(d1 - v * Math.Sqrt(T)) _
                - S * Math.Exp((b - r) * T) * sCDF_StandardNormal(-y1) + x * Math.Exp(-r * T) * sCDF_StandardNormal(-y1 + v * Math.Sqrt(t1))

            Return simpleChooser
        End Function
#End Region

#Region "Complex chooser"
        ''' <summary>
        ''' Here the call and put differ in strike and maturity. Sstar is the price at T1 that makes
        ''' them equal. The bivariate normals link the chooser date to each maturity with
        ''' correlation sqrt(T1/Tc) or sqrt(T1/Tp), which requires T1 below both maturities.
        ''' </summary>
        Public Shared Function sOptions_ComplexChooser(AssetPrice As Double, StrikePriceCall As Double, StrikePricePut As Double, ChooserTime As Double, TimeToMaturityCall As Double, _
                                                       ByVal TimeToMaturityPut As Double, RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double) As Double

            Dim complexChooser As Double, d1 As Double, d2 As Double, y1 As Double, y2 As Double, rho1 As Double, rho2 As Double, b As Double, v As Double, T1 As Double, r As Double, Tc As Double, Xc As Double, Tp As Double, Xp As Double, Sstar As Double, S As Double

            S = AssetPrice
            Xc = StrikePriceCall
            Xp = StrikePricePut
            T1 = ChooserTime
            Tc = TimeToMaturityCall
            Tp = TimeToMaturityPut
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry
            complexChooser = 0

            ' Sstar is the indifference level: the call is chosen above it and the put below it,
            ' which is why d1 uses S/Sstar.
            Sstar = sOptions_CriticalValueChooser(S, Xc, Xp, T1, Tc, Tp, r, b, v)
            d1 = (Math.Log(S / Sstar) + (b + v ^ 2 / 2) * T1) / (v * Math.Sqrt(T1))
            d2 = d1 - v * Math.Sqrt(T1)
            y1 = (Math.Log(S / Xc) + (b + v ^ 2 / 2) * Tc) / (v * Math.Sqrt(Tc))
            y2 = (Math.Log(S / Xp) + (b + v ^ 2 / 2) * Tp) / (v * Math.Sqrt(Tp))
            rho1 = Math.Sqrt(T1 / Tc)
            rho2 = Math.Sqrt(T1 / Tp)

            complexChooser = S * Math.Exp((b - r) * Tc) * sCDF_BivariateStandardNormal(d1, y1, rho1) - Xc * Math.Exp(-r * Tc) * sCDF_BivariateStandardNormal(d2, y1 - v * Math.Sqrt(Tc), rho1) - _
                S * Math.Exp((b - r) * Tp) * sCDF_BivariateStandardNormal(-d1, -y2, rho2) + Xp * Math.Exp(-r * Tp) * sCDF_BivariateStandardNormal(-d2, -y2 + v * Math.Sqrt(Tp), rho2)

            Return complexChooser

        End Function
        ''' <summary>
        ''' Newton iteration on c(S) - p(S) = 0 over the remaining lives Tc - T and Tp - T, starting
        ''' from the current spot. The slope deltaC - deltaP is used because a call delta is
        ''' positive and a put delta is negative. The tolerance is 0.001 in absolute price, and the
        ''' loop has no iteration cap. S is passed by value, so the caller's spot is unchanged.
        ''' </summary>
        Private Shared Function sOptions_CriticalValueChooser(S As Double, Xc As Double, Xp As Double, T As Double, Tc As Double, Tp As Double, r As Double, b As Double, v As Double) As Double

            Dim output As Double = 0
            Dim c As Double, p As Double, deltaC As Double, deltaP As Double, d As Double, ErrorBand As Double

            c = sOptions_GeneralizedBlackScholes("c", S, Xc, Tc - T, r, b, v)
            p = sOptions_GeneralizedBlackScholes("p", S, Xp, Tp - T, r, b, v)
            deltaC = sOptions_GeneralizedBlackScholesDelta("c", S, Xc, Tc - T, r, b, v)
            deltaP = sOptions_GeneralizedBlackScholesDelta("p", S, Xp, Tp - T, r, b, v)

            d = c - p
            ErrorBand = 0.001
            Do While Math.Abs(d) > ErrorBand
                S = S - d / (deltaC - deltaP)
                c = sOptions_GeneralizedBlackScholes("c", S, Xc, Tc - T, r, b, v)
                p = sOptions_GeneralizedBlackScholes("p", S, Xp, Tp - T, r, b, v)
                deltaC = sOptions_GeneralizedBlackScholesDelta("c", S, Xc, Tc - T, r, b, v)
                deltaP = sOptions_GeneralizedBlackScholesDelta("p", S, Xp, Tp - T, r, b, v)
                d = c - p
            Loop

            output = S

            Return output
        End Function
#End Region

#Region "Options on options"
        ''' <summary>
        ''' Accepts either long names (callOnCall and so on) or two-letter codes, in any case. The
        ''' second letter selects the underlying option, which is a call for cc and pc and a put
        ''' otherwise. Any other flag still runs the computation but matches no branch and returns
        ''' 0.
        ''' </summary>
        Public Shared Function sOptions_OptionsOnOptions(TypeFlag As String, AssetPrice As Double, StrikeUnderlyingOption As Double, StrikeOptionOnOption As Double, _
                                                         ByVal TimeToMaturityOptionOnOption As Double, ByVal TimeToMaturityUnderlyingOption As Double, ByVal RiskFreeRate As Double, CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim optionOnOption As Double = 0
            Dim iCallOrPut As String
            Dim X1 As Double, X2 As Double, T1 As Double, T2 As Double, r As Double, b As Double, v As Double, d As Double, rho As Double, y As Double, y2 As Double, S As Double
            Dim Sstar As Double
            Dim z2 As Double


            S = AssetPrice
            X1 = StrikeUnderlyingOption
            X2 = StrikeOptionOnOption
            T1 = TimeToMaturityOptionOnOption
            T2 = TimeToMaturityUnderlyingOption
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry


            ' TypeFlag is a by-value parameter, so rewriting it to the short code affects only
            ' this call. Later tests lower-case it again, so "CC" also matches.
            If LCase(TypeFlag) = "calloncall" Then TypeFlag = "cc"
            If LCase(TypeFlag) = "callonput" Then TypeFlag = "cp"
            If LCase(TypeFlag) = "putoncall" Then TypeFlag = "pc"
            If LCase(TypeFlag) = "putonput" Then TypeFlag = "pp"

            If LCase(TypeFlag) = "cc" Or LCase(TypeFlag) = "pc" Then
                iCallOrPut = "C"
            Else : iCallOrPut = "P"
            End If


            ' Sstar is the asset price at T1 at which the underlying option, with remaining life
            ' T2 - T1, is worth exactly the compound strike X2. The outer option is exercised on
            ' one side of this price.
            Sstar = sOptions_CriticalValueOptionsOnOptions(iCallOrPut, X1, X2, T2 - T1, r, b, v)
            ' rho is the correlation between the log price at T1 and at T2. It requires T1 < T2.
            rho = Math.Sqrt(T1 / T2)
            d = (Math.Log(S / Sstar) + (b + v ^ 2 / 2) * T1) / (v * Math.Sqrt(T1))
            y = d - v * Math.Sqrt(T1)
            y2 = (Math.Log(S / X1) + (b + v ^ 2 / 2) * T2) / (v * Math.Sqrt(T2))
            z2 = y2 - v * Math.Sqrt(T2)

            ' Each branch combines the asset and cash legs of the underlying with the compound
            ' strike. Signs of d, y and rho flip so that each bivariate probability covers the
            ' region where both options finish in the money.
            If LCase(TypeFlag) = "cc" Then
                optionOnOption = S * Math.Exp((b - r) * T2) * sCDF_BivariateStandardNormal(y2, d, rho) - X1 * Math.Exp(-r * T2) * sCDF_BivariateStandardNormal(z2, y, rho) - _
                    X2 * Math.Exp(-r * T1) * sCDF_StandardNormal(y)
            ElseIf LCase(TypeFlag) = "pc" Then
                optionOnOption = X1 * Math.Exp(-r * T2) * sCDF_BivariateStandardNormal(z2, -y, -rho) - S * Math.Exp((b - r) * T2) * sCDF_BivariateStandardNormal(y2, -d, -rho) + _
                    X2 * Math.Exp(-r * T1) * sCDF_StandardNormal(-y)
            ElseIf LCase(TypeFlag) = "cp" Then
                optionOnOption = X1 * Math.Exp(-r * T2) * sCDF_BivariateStandardNormal(-z2, -y, rho) - S * Math.Exp((b - r) * T2) * sCDF_BivariateStandardNormal(-y2, -d, rho) - _
                    X2 * Math.Exp(-r * T1) * sCDF_StandardNormal(-y)
            ElseIf LCase(TypeFlag) = "pp" Then
                optionOnOption = S * Math.Exp((b - r) * T2) * sCDF_BivariateStandardNormal(-y2, d, -rho) - X1 * Math.Exp(-r * T2) * sCDF_BivariateStandardNormal(-z2, y, -rho) + _
                    Math.Exp(-r * T1) * X2 * sCDF_StandardNormal(y)
            End If

            Return optionOnOption

        End Function
        ''' <summary>
        ''' Newton iteration from Sstar = X1 on the underlying option value minus X2, using the
        ''' Black-Scholes delta as the derivative. It stops when the price gap is at most 1e-6 and
        ''' has no iteration cap.
        ''' </summary>
        Private Shared Function sOptions_CriticalValueOptionsOnOptions(CallOrPut As String, X1 As Double, X2 As Double, T As Double, r As Double, b As Double, v As Double) As Double


            Dim output As Double = 0
            Dim d As Double, Sstar As Double, ErrorBand As Double

            Sstar = X1
            d = sOptions_GeneralizedBlackScholes(CallOrPut, Sstar, X1, T, r, b, v)

            ErrorBand = 0.000001
            Do While Math.Abs(d - X2) > ErrorBand
                Sstar = Sstar - (d - X2) / sOptions_GeneralizedBlackScholesDelta(CallOrPut, Sstar, X1, T, r, b, v)
                d = sOptions_GeneralizedBlackScholes(CallOrPut, Sstar, X1, T, r, b, v)
            Loop

            output = Sstar

            Return output

        End Function
#End Region


#Region "Extendible options"
        ''' <summary>
        ''' Values an option expiring at T1 with strike X1 that, if it ends out of the money, is
        ''' extended to T2 with strike X2. The value is the plain European option to T1 plus a
        ''' bivariate correction for the extension. CallOrPut is passed whole to the Black-Scholes
        ''' routine, so only its first letter chooses the branch here. Other letters return 0.
        ''' </summary>
        Public Shared Function sOptions_ExtendibleWriter(CallOrPut As String, AssetPrice As Double, InitialStrikePrice As Double, ExtendedStrikePrice As Double, _
                                                          InitialTimeToMaturity As Double, ExtendedTimeToMaturity As Double, RiskFreeRate As Double, CostOfCarry As Double, Volatility As Double) As Double


            Dim extendibleWriter As Double = 0
            Dim r As Double, S As Double, b As Double, v As Double
            Dim T1 As Double, T2 As Double, X1 As Double, X2 As Double, rho As Double, _
                y1 As Double, y2 As Double


            S = AssetPrice
            r = RiskFreeRate
            v = Volatility
            b = CostOfCarry
            X1 = InitialStrikePrice
            X2 = ExtendedStrikePrice
            T1 = InitialTimeToMaturity
            T2 = ExtendedTimeToMaturity

            rho = Math.Sqrt(T1 / T2)
            ' y1 pairs X2 with T2 and y2 pairs X1 with T1. Math.Sqrt(v^2*T) below equals v*sqrt(T)
            ' for non-negative v.
            y1 = (Math.Log(S / X2) + (b + v ^ 2 / 2) * T2) / (v * Math.Sqrt(T2))
            y2 = (Math.Log(S / X1) + (b + v ^ 2 / 2) * T1) / (v * Math.Sqrt(T1))

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                extendibleWriter = sOptions_GeneralizedBlackScholes(CallOrPut, S, X1, T1, r, b, v) + S * Math.Exp((b - r) * T2) * sCDF_BivariateStandardNormal(y1, -(y2), -(rho)) - _
                    X2 * Math.Exp(-r * T2) * sCDF_BivariateStandardNormal(y1 - Math.Sqrt(v ^ 2 * T2), -(y2) + Math.Sqrt(v ^ 2 * T1), -(rho))
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                extendibleWriter = sOptions_GeneralizedBlackScholes(CallOrPut, S, X1, T1, r, b, v) + X2 * Math.Exp(-r * T2) * sCDF_BivariateStandardNormal(-y1 + Math.Sqrt(v ^ 2 * T2), _
                    y2 - Math.Sqrt(v ^ 2 * T1), -(rho)) - S * Math.Exp((b - r) * T2) * sCDF_BivariateStandardNormal(-y1, y2, -(rho))
            End If

            Return extendibleWriter

        End Function
#End Region


#Region "Two correlated assets"
        ''' <summary>
        ''' Values a payoff of S2 - X2 at T that is paid only if S1 also exceeds X1 (call), or the
        ''' mirror put payoff if both are below. y1 and y2 are d2-style values with half the
        ''' variance subtracted. The shifts by v2*sqrt(T) and rho*v2*sqrt(T) move the asset-2 leg to
        ''' asset 2's own measure. Unknown flags return 0. The result is a Double boxed as Object.
        ''' </summary>
        Public Shared Function sOptions_TwoAssetCorrelation(CallOrPut As String, AssetPrice1 As Double, AssetPrice2 As Double, StrikePrice1 As Double, StrikePrice2 As Double, _
                                                   ByVal TimeToMaturity As Double, ByVal CostOfCarry1 As Double, ByVal CostOfCarry2 As Double, ByVal RiskFreeRate As Double, ByVal Volatility1 As Double, _
                                                   ByVal Volatility2 As Double, ByVal Correlation As Double) As Object

            Dim twoAssetsCorrelation As Double = 0
            Dim x1 As Double, x2 As Double, S1 As Double, S2 As Double, T As Double, b1 As Double, b2 As Double
            Dim r As Double, v1 As Double, v2 As Double, rho As Double, y1 As Double, y2 As Double

            S1 = AssetPrice1
            S2 = AssetPrice2
            x1 = StrikePrice1
            x2 = StrikePrice2
            T = TimeToMaturity
            b1 = CostOfCarry1
            b2 = CostOfCarry2
            r = RiskFreeRate
            v1 = Volatility1
            v2 = Volatility2
            rho = Correlation

            y1 = (Math.Log(S1 / x1) + (b1 - v1 ^ 2 / 2) * T) / (v1 * Math.Sqrt(T))
            y2 = (Math.Log(S2 / x2) + (b2 - v2 ^ 2 / 2) * T) / (v2 * Math.Sqrt(T))

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                twoAssetsCorrelation = (S2 * Math.Exp((b2 - r) * T) * sCDF_BivariateStandardNormal(y2 + v2 * Math.Sqrt(T), y1 + rho * v2 * Math.Sqrt(T), rho)) - _
                    (x2 * Math.Exp(-r * T) * sCDF_BivariateStandardNormal(y2, y1, rho))
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                twoAssetsCorrelation = (x2 * Math.Exp(-r * T) * sCDF_BivariateStandardNormal(-y2, -y1, rho)) - _
                    (S2 * Math.Exp((b2 - r) * T) * sCDF_BivariateStandardNormal(-y2 - v2 * Math.Sqrt(T), -y1 - rho * v2 * Math.Sqrt(T), rho))
            End If

            Return twoAssetsCorrelation

        End Function
#End Region

#Region "European exchange options"
        ''' <summary>
        ''' Values the right to give Q2 units of asset 2 for Q1 units of asset 1 at T. Asset 2 is
        ''' treated as the numeraire, so the ratio's volatility v and the carry difference b1 - b2
        ''' drive a Black-Scholes form. For example, v1=0.2, v2=0.15 and rho=0.5 give v =
        ''' sqrt(0.0325) ≈ 0.180.
        ''' </summary>
        Public Shared Function sOptions_EuropeanExchangeOption(AssetPrice1 As Double, AssetPrice2 As Double, QuantityAsset1 As Double, QuantityAsset2 As Double, _
                                                               ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, _
                                                               ByVal CostOfCarry1 As Double, ByVal CostOfCarry2 As Double, ByVal Volatility1 As Double, ByVal Volatility2 As Double, ByVal Correlation As Double) As Double

            Dim europeanExchange As Double = 0
            Dim T As Double, S2 As Double, S1 As Double, Q1 As Double, Q2 As Double, v1 As Double, v2 As Double, b1 As Double, b2 As Double, rho As Double, r As Double, v As Double, d1 As Double, d2 As Double

            S1 = AssetPrice1
            S2 = AssetPrice2
            T = TimeToMaturity
            Q1 = QuantityAsset1
            Q2 = QuantityAsset2
            b1 = CostOfCarry1
            b2 = CostOfCarry2
            r = RiskFreeRate
            v1 = Volatility1
            v2 = Volatility2
            rho = Correlation

            ' v must be positive: equal volatilities with rho = 1 give v = 0 and a division by
            ' zero in d1.
            v = Math.Sqrt(v1 ^ 2 + v2 ^ 2 - 2 * rho * v1 * v2)
            d1 = (Math.Log(Q1 * S1 / (Q2 * S2)) + (b1 - b2 + v ^ 2 / 2) * T) / (v * Math.Sqrt(T))
            d2 = d1 - v * Math.Sqrt(T)
            europeanExchange = Q1 * S1 * Math.Exp((b1 - r) * T) * sCDF_StandardNormal(d1) - Q2 * S2 * Math.Exp((b2 - r) * T) * sCDF_StandardNormal(d2)

            Return europeanExchange
        End Function
        ''' <summary>
        ''' The same exchange with early exercise. It is priced as an American call on Q1*S1 with
        ''' strike Q2*S2, rate r - b2, carry b1 - b2 and the combined volatility. Under those
        ''' inputs, the no-early-exercise test b &gt;= r in the call approximation reduces to b1
        ''' &gt;= r.
        ''' </summary>
        Public Shared Function sOptions_AmericanExchangeOption(AssetPrice1 As Double, AssetPrice2 As Double, QuantityAsset1 As Double, QuantityAsset2 As Double, TimeToMaturity As Double, _
                                                               ByVal RiskFreeRate As Double, ByVal CostOfCarry1 As Double, ByVal CostOfCarry2 As Double, ByVal Volatility1 As Double, _
                                                               ByVal Volatility2 As Double, ByVal Correlation As Double) As Double

            Dim americanExchange As Double = 0


            Dim T As Double, S1 As Double, S2 As Double, Q1 As Double, Q2 As Double, v1 As Double, v2 As Double, b1 As Double, b2 As Double, rho As Double, r As Double, v As Double
            S1 = AssetPrice1
            S2 = AssetPrice2
            T = TimeToMaturity
            Q1 = QuantityAsset1
            Q2 = QuantityAsset2
            b1 = CostOfCarry1
            b2 = CostOfCarry2
            r = RiskFreeRate
            v1 = Volatility1
            v2 = Volatility2
            rho = Correlation

            v = Math.Sqrt(v1 ^ 2 + v2 ^ 2 - 2 * rho * v1 * v2)
            ' The "c" flag always routes to the call approximation, so the put symmetry swap is
            ' never used here.
            americanExchange = sOptions_BSAmericanApprox("c", Q1 * S1, Q2 * S2, T, r - b2, b1 - b2, v)

            Return americanExchange
        End Function
#End Region

#End Region

    End Class

End Class
