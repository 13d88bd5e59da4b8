Imports System.Math

Partial Public Class XLLModule1

    Partial Friend Class XLLContainer

#Region "Exotic options: binaries, barriers and averages"

        ' 1 for a call, -1 for a put and 0 otherwise; only the first letter counts, in any case.
        Private Shared Function sOptions_CallPutSign(ByVal CallOrPut As String) As Integer
            Select Case UCase(CallOrPut).Substring(0, 1)
                Case "C"
                    Return 1
                Case "P"
                    Return -1
            End Select
            Return 0
        End Function

        ' Pays Cash at maturity when the asset ends above (call) or below (put) the strike.
        Public Shared Function sOptions_CashOrNothing(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal Cash As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim w As Integer = sOptions_CallPutSign(CallOrPut), T As Double = TimeToMaturity, v As Double = Volatility
            Dim d As Double = (Log(AssetPrice / StrikePrice) + (CostOfCarry - v ^ 2 / 2) * T) / (v * Sqrt(T))
            Return w * w * Cash * Exp(-RiskFreeRate * T) * sCDF_StandardNormal(w * d)
        End Function

        ' Pays the asset at maturity when it ends above (call) or below (put) the strike.
        Public Shared Function sOptions_AssetOrNothing(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim w As Integer = sOptions_CallPutSign(CallOrPut), T As Double = TimeToMaturity, v As Double = Volatility
            Dim d As Double = (Log(AssetPrice / StrikePrice) + (CostOfCarry + v ^ 2 / 2) * T) / (v * Sqrt(T))
            Return w * w * AssetPrice * Exp((CostOfCarry - RiskFreeRate) * T) * sCDF_StandardNormal(w * d)
        End Function

        ' Triggered by StrikePrice1, pays the asset less StrikePrice2 (call) or the reverse (put).
        Public Shared Function sOptions_GapOption(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice1 As Double, ByVal StrikePrice2 As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim w As Integer = sOptions_CallPutSign(CallOrPut), T As Double = TimeToMaturity, vt As Double = Volatility * Sqrt(TimeToMaturity)
            Dim d1 As Double = (Log(AssetPrice / StrikePrice1) + (CostOfCarry + Volatility ^ 2 / 2) * T) / vt
            Return w * (AssetPrice * Exp((CostOfCarry - RiskFreeRate) * T) * sCDF_StandardNormal(w * d1) - StrikePrice2 * Exp(-RiskFreeRate * T) * sCDF_StandardNormal(w * (d1 - vt)))
        End Function

        ' Pays AssetPrice / LowerStrikePrice at maturity when the asset ends between the two strikes.
        Public Shared Function sOptions_SuperShare(ByVal AssetPrice As Double, ByVal LowerStrikePrice As Double, ByVal UpperStrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim T As Double = TimeToMaturity, vt As Double = Volatility * Sqrt(TimeToMaturity), a As Double = (CostOfCarry + Volatility ^ 2 / 2) * T
            Return AssetPrice * Exp((CostOfCarry - RiskFreeRate) * T) / LowerStrikePrice * (sCDF_StandardNormal((Log(AssetPrice / LowerStrikePrice) + a) / vt) - sCDF_StandardNormal((Log(AssetPrice / UpperStrikePrice) + a) / vt))
        End Function

        ''' <summary>
        ''' Pays Cash when, at maturity, TypeFlag 1: both assets end above their strikes; 2: both
        ''' below; 3: the first above and the second below; 4: the first below and the second above.
        ''' </summary>
        Public Shared Function sOptions_TwoAssetCashOrNothing(ByVal TypeFlag As Integer, ByVal AssetPrice1 As Double, ByVal AssetPrice2 As Double, ByVal StrikePrice1 As Double, ByVal StrikePrice2 As Double, ByVal Cash As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry1 As Double, ByVal CostOfCarry2 As Double, ByVal Volatility1 As Double, ByVal Volatility2 As Double, ByVal Correlation As Double) As Double
            Dim T As Double = TimeToMaturity
            Dim d1 As Double = (Log(AssetPrice1 / StrikePrice1) + (CostOfCarry1 - Volatility1 ^ 2 / 2) * T) / (Volatility1 * Sqrt(T))
            Dim d2 As Double = (Log(AssetPrice2 / StrikePrice2) + (CostOfCarry2 - Volatility2 ^ 2 / 2) * T) / (Volatility2 * Sqrt(T))
            Dim p As Double = 0
            Select Case TypeFlag
                Case 1
                    p = sCDF_BivariateStandardNormal(d1, d2, Correlation)
                Case 2
                    p = sCDF_BivariateStandardNormal(-d1, -d2, Correlation)
                Case 3
                    p = sCDF_BivariateStandardNormal(d1, -d2, -Correlation)
                Case 4
                    p = sCDF_BivariateStandardNormal(-d1, d2, -Correlation)
            End Select
            Return Cash * Exp(-RiskFreeRate * T) * p
        End Function

        ' Barrier shifted to price a barrier monitored every TimeInterval with the continuous formulas.
        Public Shared Function sOptions_DiscreteAdjustedBarrier(ByVal AssetPrice As Double, ByVal Barrier As Double, ByVal Volatility As Double, ByVal TimeInterval As Double) As Double
            Return Barrier * Exp(Sign(Barrier - AssetPrice) * 0.5826 * Volatility * Sqrt(TimeInterval))
        End Function

        ''' <summary>
        ''' Binary barrier options, TypeFlag 1 to 28: 1/2 down/up-and-in cash-at-hit-or-nothing, 3/4
        ''' down/up-and-in asset-at-hit-or-nothing (pays the barrier), 5/6 down/up-and-in
        ''' cash-at-expiry, 7/8 the asset versions, 9/10 down/up-and-out cash-or-nothing, 11/12 the
        ''' asset versions, 13/14 down/up-and-in cash-or-nothing call, 15/16 asset call, 17/18 cash
        ''' put, 19/20 asset put, 21/22 down/up-and-out cash call, 23/24 asset call, 25/26 cash put,
        ''' 27/28 asset put. Odd types have a down barrier, even types an up barrier.
        ''' </summary>
        Public Shared Function sOptions_BinaryBarrier(ByVal TypeFlag As Integer, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal Barrier As Double, ByVal Cash As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim S As Double = AssetPrice, H As Double = Barrier, K As Double = Cash, T As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate, b As Double = CostOfCarry, v As Double = Volatility, vt As Double = v * Sqrt(T)
            Dim k1 As Integer = TypeFlag
            If k1 < 1 Or k1 > 28 Then Return 0
            Dim mu As Double = (b - v ^ 2 / 2) / v ^ 2, lambda As Double = Sqrt(mu ^ 2 + 2 * r / v ^ 2)
            Dim eta As Integer = If(k1 Mod 2 = 1, 1, -1)
            Dim z As Double = Log(H / S) / vt + lambda * vt
            If k1 <= 4 Then
                If k1 > 2 Then K = H
                Return K * ((H / S) ^ (mu + lambda) * sCDF_StandardNormal(eta * z) + (H / S) ^ (mu - lambda) * sCDF_StandardNormal(eta * z - 2 * eta * lambda * vt))
            End If
            Dim phi As Integer = If(k1 <= 8, -eta, If(k1 <= 12, eta, If(((k1 - 13) \ 4) Mod 2 = 0, 1, -1)))
            Dim x1 As Double = Log(S / StrikePrice) / vt + (mu + 1) * vt
            Dim x2 As Double = Log(S / H) / vt + (mu + 1) * vt
            Dim y1 As Double = Log(H ^ 2 / (S * StrikePrice)) / vt + (mu + 1) * vt
            Dim y2 As Double = Log(H / S) / vt + (mu + 1) * vt
            Dim SE As Double = S * Exp((b - r) * T), KE As Double = K * Exp(-r * T)
            ' Asset (A) and cash (B) legs: 1 beyond the strike, 2 beyond the barrier, 3 and 4 their
            ' reflections through the barrier.
            Dim AL() As Double = {SE * sCDF_StandardNormal(phi * x1), SE * sCDF_StandardNormal(phi * x2),
                                 SE * (H / S) ^ (2 * (mu + 1)) * sCDF_StandardNormal(eta * y1), SE * (H / S) ^ (2 * (mu + 1)) * sCDF_StandardNormal(eta * y2)}
            Dim BL() As Double = {KE * sCDF_StandardNormal(phi * (x1 - vt)), KE * sCDF_StandardNormal(phi * (x2 - vt)),
                                 KE * (H / S) ^ (2 * mu) * sCDF_StandardNormal(eta * (y1 - vt)), KE * (H / S) ^ (2 * mu) * sCDF_StandardNormal(eta * (y2 - vt))}
            ' Signs of legs 1-4 for the cash types 5, 6, 9, 10, 13, 14 ... 26 (the asset type two
            ' above each uses the same signs); eight signs give strike above / below the barrier.
            Dim Signs() As String = {"0+0+", "0+0+", "0+0-", "0+0-", "00+0+-0+", "+0000+-+", "0+-++000", "+-0+00+0",
                                     "+0-00+0-", "0000+-+-", "+-+-0000", "0+0-+0-0"}
            Dim IsAsset As Boolean = ((k1 - 1) \ 2) Mod 2 = 1
            Dim c As Integer = If(IsAsset, k1 - 2, k1) - 5
            Dim code As String = Signs((c \ 4) * 2 + c Mod 2)
            If code.Length = 8 Then code = If(StrikePrice > H, code.Substring(0, 4), code.Substring(4))
            Dim Result As Double = 0
            For j = 0 To 3
                If code(j) <> "0"c Then Result += If(code(j) = "+"c, 1, -1) * If(IsAsset, AL(j), BL(j))
            Next
            Return Result
        End Function

        ''' <summary>
        ''' Double barrier option (Ikeda and Kunitomo). TypeFlag "co"/"ci" call knock-out/in, "po"/"pi"
        ''' put knock-out/in. The barriers may move exponentially with the curvatures; 0 and 0 give
        ''' flat barriers.
        ''' </summary>
        Public Shared Function sOptions_DoubleBarrier(ByVal TypeFlag As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal DiscreteAdjustedLowerBarrier As Double, ByVal DiscreteAdjustedUpperBarrier As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double, ByVal UpperCurvature As Double, ByVal LowerCurvature As Double) As Double
            Dim S As Double = AssetPrice, X As Double = StrikePrice, L As Double = DiscreteAdjustedLowerBarrier, U As Double = DiscreteAdjustedUpperBarrier
            Dim T As Double = TimeToMaturity, r As Double = RiskFreeRate, b As Double = CostOfCarry, v As Double = Volatility
            Dim c1 As Double = UpperCurvature, c2 As Double = LowerCurvature, vt As Double = v * Sqrt(T)
            Dim w As Integer = sOptions_CallPutSign(TypeFlag)
            If w = 0 Or Len(TypeFlag) < 2 Then Return 0
            ' The option pays between the strike and the curved upper barrier (call) or between the
            ' curved lower barrier and the strike (put) at maturity.
            Dim lo As Double = If(w = 1, X, L * Exp(c2 * T)), hi As Double = If(w = 1, U * Exp(c1 * T), X)
            Dim lu As Double = Log(U), ll As Double = Log(L), ls As Double = Log(S), a As Double = (b + v ^ 2 / 2) * T
            Dim s1 As Double = 0, s2 As Double = 0, mu1, mu2, mu3, y1, y2, y3, y4, p1, p3 As Double
            For n = -5 To 5
                mu1 = 2 * (b - c2 - n * (c1 - c2)) / v ^ 2 + 1
                mu2 = 2 * n * (c1 - c2) / v ^ 2
                mu3 = 2 * (b - c2 + n * (c1 - c2)) / v ^ 2 + 1
                y1 = (ls + 2 * n * (lu - ll) - Log(lo) + a) / vt
                y2 = (ls + 2 * n * (lu - ll) - Log(hi) + a) / vt
                y3 = ((2 * n + 2) * ll - 2 * n * lu - ls - Log(lo) + a) / vt
                y4 = ((2 * n + 2) * ll - 2 * n * lu - ls - Log(hi) + a) / vt
                p1 = n * (lu - ll)
                p3 = (n + 1) * ll - n * lu - ls
                s1 += Exp(mu1 * p1 + mu2 * (ll - ls)) * (sCDF_StandardNormal(y1) - sCDF_StandardNormal(y2)) - Exp(mu3 * p3) * (sCDF_StandardNormal(y3) - sCDF_StandardNormal(y4))
                s2 += Exp((mu1 - 2) * p1 + mu2 * (ll - ls)) * (sCDF_StandardNormal(y1 - vt) - sCDF_StandardNormal(y2 - vt)) - Exp((mu3 - 2) * p3) * (sCDF_StandardNormal(y3 - vt) - sCDF_StandardNormal(y4 - vt))
            Next
            Dim OutValue As Double = w * (S * Exp((b - r) * T) * s1 - X * Exp(-r * T) * s2)
            If LCase(TypeFlag).Substring(1, 1) = "i" Then Return sOptions_GeneralizedBlackScholes(TypeFlag, S, X, T, r, b, v) - OutValue
            Return OutValue
        End Function

        ''' <summary>
        ''' Partial-time single asset barrier option (Heynen and Kat). Type A ("cdoA", "cuoA",
        ''' "pdoA", "puoA"): down/up-and-out, barrier watched from now to TimeToMaturity1. Type B2
        ''' ("cdoB2", "cuoB2", "pdoB2", "puoB2"): barrier watched from TimeToMaturity1 to the option's
        ''' maturity TimeToMaturity2. Type B1 ("coB1", "poB1"): out when the barrier is touched from
        ''' either side after TimeToMaturity1.
        ''' </summary>
        Public Shared Function sOptions_PartialTimeBarrier(ByVal TypeFlag As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal Barrier As Double, ByVal TimeToMaturity1 As Double, ByVal TimeToMaturity2 As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim S As Double = AssetPrice, X As Double = StrikePrice, H As Double = Barrier, t1 As Double = TimeToMaturity1, T2 As Double = TimeToMaturity2
            Dim r As Double = RiskFreeRate, b As Double = CostOfCarry, v As Double = Volatility
            Dim v1 As Double = v * Sqrt(t1), v2 As Double = v * Sqrt(T2), rho As Double = Sqrt(t1 / T2)
            Dim d1 As Double = (Log(S / X) + (b + v ^ 2 / 2) * T2) / v2, d2 As Double = d1 - v2
            Dim f1 As Double = d1 + 2 * Log(H / S) / v2, f2 As Double = f1 - v2
            Dim e1 As Double = (Log(S / H) + (b + v ^ 2 / 2) * t1) / v1, e2 As Double = e1 - v1
            Dim e3 As Double = e1 + 2 * Log(H / S) / v1, e4 As Double = e3 - v1
            Dim g1 As Double = (Log(S / H) + (b + v ^ 2 / 2) * T2) / v2, g2 As Double = g1 - v2
            Dim g3 As Double = g1 + 2 * Log(H / S) / v2, g4 As Double = g3 - v2
            Dim mu As Double = (b - v ^ 2 / 2) / v ^ 2, h0 As Double = (H / S) ^ (2 * mu), h1 As Double = (H / S) ^ (2 * (mu + 1))
            Dim SE As Double = S * Exp((b - r) * T2), XE As Double = X * Exp(-r * T2)
            Dim z1 As Double = sCDF_StandardNormal(e2) - h0 * sCDF_StandardNormal(e4)
            Dim z2 As Double = sCDF_StandardNormal(-e2) - h0 * sCDF_StandardNormal(-e4)
            Dim z3 As Double = sCDF_BivariateStandardNormal(g2, e2, rho) - h0 * sCDF_BivariateStandardNormal(g4, -e4, -rho)
            Dim z4 As Double = sCDF_BivariateStandardNormal(-g2, -e2, rho) - h0 * sCDF_BivariateStandardNormal(-g4, e4, -rho)
            Dim z5 As Double = sCDF_StandardNormal(e1) - h1 * sCDF_StandardNormal(e3)
            Dim z6 As Double = sCDF_StandardNormal(-e1) - h1 * sCDF_StandardNormal(-e3)
            Dim z7 As Double = sCDF_BivariateStandardNormal(g1, e1, rho) - h1 * sCDF_BivariateStandardNormal(g3, -e3, -rho)
            Dim z8 As Double = sCDF_BivariateStandardNormal(-g1, -e1, rho) - h1 * sCDF_BivariateStandardNormal(-g3, e3, -rho)
            ' Calls knocked out by a down barrier (strike above the barrier) and by an up barrier
            ' (strike below it) in the late window, and by the early window (type A).
            Dim DownHigh As Double = SE * (sCDF_BivariateStandardNormal(d1, e1, rho) - h1 * sCDF_BivariateStandardNormal(f1, -e3, -rho)) - XE * (sCDF_BivariateStandardNormal(d2, e2, rho) - h0 * sCDF_BivariateStandardNormal(f2, -e4, -rho))
            Dim Down As Double = If(X > H, DownHigh, SE * z7 - XE * z3)
            Dim Up As Double = If(X > H, 0, SE * z8 - XE * z4 - SE * (sCDF_BivariateStandardNormal(-d1, -e1, rho) - h1 * sCDF_BivariateStandardNormal(-f1, e3, -rho)) + XE * (sCDF_BivariateStandardNormal(-d2, -e2, rho) - h0 * sCDF_BivariateStandardNormal(-f2, e4, -rho)))
            Dim eta As Integer = If(LCase(TypeFlag).Substring(1, 1) = "d", 1, -1)
            Dim TypeA As Double = SE * (sCDF_BivariateStandardNormal(d1, eta * e1, eta * rho) - h1 * sCDF_BivariateStandardNormal(f1, eta * e3, eta * rho)) - XE * (sCDF_BivariateStandardNormal(d2, eta * e2, eta * rho) - h0 * sCDF_BivariateStandardNormal(f2, eta * e4, eta * rho))
            ' A put is the call less the forward-like payoff alive on the same paths.
            Select Case LCase(TypeFlag)
                Case "cdoa"
                    Return TypeA
                Case "cuoa"
                    Return TypeA
                Case "pdoa"
                    Return TypeA - SE * z5 + XE * z1
                Case "puoa"
                    Return TypeA - SE * z6 + XE * z2
                Case "cdob2"
                    Return Down
                Case "cuob2"
                    Return Up
                Case "pdob2"
                    Return Down - SE * z7 + XE * z3
                Case "puob2"
                    Return Up - SE * z8 + XE * z4
                Case "cob1"
                    Return If(X > H, DownHigh, Up + Down)
                Case "pob1"
                    Return If(X > H, DownHigh, Up + Down) - SE * (z7 + z8) + XE * (z3 + z4)
            End Select
            Return 0
        End Function

        ''' <summary>
        ''' Option on AssetPrice1 knocked out or in by AssetPrice2 reaching the barrier between now
        ''' and BarrierLifeTime; TypeFlag "cuo", "cui", "cdo", "cdi", "puo", "pui", "pdo", "pdi".
        ''' </summary>
        Public Shared Function sOptions_PartialTimeTwoAssetBarrier(ByVal TypeFlag As String, ByVal AssetPrice1 As Double, ByVal AssetPrice2 As Double, ByVal StrikePrice As Double, ByVal Barrier As Double, ByVal BarrierLifeTime As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry1 As Double, ByVal CostOfCarry2 As Double, ByVal Volatility1 As Double, ByVal Volatility2 As Double, ByVal Correlation As Double) As Double
            Dim t1 As Double = BarrierLifeTime, T2 As Double = TimeToMaturity, v1 As Double = Volatility1, v2 As Double = Volatility2, rho As Double = Correlation
            Dim phi As Integer = sOptions_CallPutSign(TypeFlag)
            If phi = 0 Or Len(TypeFlag) < 3 Then Return 0
            Dim eta As Integer = If(LCase(TypeFlag).Substring(1, 1) = "d", 1, -1)
            Dim hs As Double = Log(Barrier / AssetPrice2), mu As Double = CostOfCarry2 - v2 ^ 2 / 2
            Dim d1 As Double = (Log(AssetPrice1 / StrikePrice) + (CostOfCarry1 + v1 ^ 2 / 2) * T2) / (v1 * Sqrt(T2)), d2 As Double = d1 - v1 * Sqrt(T2)
            Dim d3 As Double = d1 + 2 * rho * hs / (v2 * Sqrt(T2)), d4 As Double = d2 + 2 * rho * hs / (v2 * Sqrt(T2))
            Dim e1 As Double = (hs - (mu + rho * v1 * v2) * t1) / (v2 * Sqrt(t1)), e2 As Double = e1 + rho * v1 * Sqrt(t1)
            Dim e3 As Double = e1 - 2 * hs / (v2 * Sqrt(t1)), e4 As Double = e2 - 2 * hs / (v2 * Sqrt(t1))
            Dim R As Double = phi * eta * rho * Sqrt(t1 / T2)
            Dim OutValue As Double = phi * AssetPrice1 * Exp((CostOfCarry1 - RiskFreeRate) * T2) * (sCDF_BivariateStandardNormal(phi * d1, -eta * e1, R) - Exp(2 * (mu + rho * v1 * v2) * hs / v2 ^ 2) * sCDF_BivariateStandardNormal(phi * d3, -eta * e3, R)) _
                - phi * StrikePrice * Exp(-RiskFreeRate * T2) * (sCDF_BivariateStandardNormal(phi * d2, -eta * e2, R) - Exp(2 * mu * hs / v2 ^ 2) * sCDF_BivariateStandardNormal(phi * d4, -eta * e4, R))
            If LCase(TypeFlag).Substring(2, 1) = "i" Then Return sOptions_GeneralizedBlackScholes(TypeFlag, AssetPrice1, StrikePrice, T2, RiskFreeRate, CostOfCarry1, v1) - OutValue
            Return OutValue
        End Function

        ' Same as the partial-time version with the barrier watched over the whole life.
        Public Shared Function sOptions_TwoAssetBarrier(ByVal TypeFlag As String, ByVal AssetPrice1 As Double, ByVal AssetPrice2 As Double, ByVal StrikePrice As Double, ByVal Barrier As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry1 As Double, ByVal CostOfCarry2 As Double, ByVal Volatility1 As Double, ByVal Volatility2 As Double, ByVal Correlation As Double) As Double
            Return sOptions_PartialTimeTwoAssetBarrier(TypeFlag, AssetPrice1, AssetPrice2, StrikePrice, Barrier, TimeToMaturity, TimeToMaturity, RiskFreeRate, CostOfCarry1, CostOfCarry2, Volatility1, Volatility2, Correlation)
        End Function

        ''' <summary>
        ''' Look-barrier option: a barrier watched from now to BarrierLifeTime, after which the option
        ''' becomes a fixed strike lookback on the extreme reached up to maturity. TypeFlag "cuo",
        ''' "cui" (up barrier, call on the maximum), "pdo", "pdi" (down barrier, put on the minimum).
        ''' </summary>
        Public Shared Function sOptions_LookBarrier(ByVal TypeFlag As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal Barrier As Double, ByVal BarrierLifeTime As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim S As Double = AssetPrice, X As Double = StrikePrice, H As Double = Barrier, t1 As Double = BarrierLifeTime, T2 As Double = TimeToMaturity
            Dim r As Double = RiskFreeRate, b As Double = CostOfCarry, v As Double = Volatility
            Dim tf As String = LCase(TypeFlag)
            If tf <> "cuo" And tf <> "cui" And tf <> "pdo" And tf <> "pdi" Then Return 0
            Dim eta As Integer = If(tf.Substring(0, 1) = "c", 1, -1)
            Dim hh As Double = Log(H / S), k As Double = Log(X / S), m As Double = If(eta = 1, Min(hh, k), Max(hh, k))
            Dim mu1 As Double = b - v ^ 2 / 2, mu2 As Double = b + v ^ 2 / 2, rho As Double = Sqrt(t1 / T2)
            Dim s1 As Double = v * Sqrt(t1), s2 As Double = v * Sqrt(T2), s3 As Double = v * Sqrt(T2 - t1), q As Double = v ^ 2 / (2 * b)
            Dim g1 As Double = sCDF_StandardNormal(eta * (hh - mu2 * t1) / s1) - Exp(2 * mu2 * hh / v ^ 2) * sCDF_StandardNormal(eta * (-hh - mu2 * t1) / s1) _
                - sCDF_StandardNormal(eta * (m - mu2 * t1) / s1) + Exp(2 * mu2 * hh / v ^ 2) * sCDF_StandardNormal(eta * (m - 2 * hh - mu2 * t1) / s1)
            Dim g2 As Double = sCDF_StandardNormal(eta * (hh - mu1 * t1) / s1) - Exp(2 * mu1 * hh / v ^ 2) * sCDF_StandardNormal(eta * (-hh - mu1 * t1) / s1) _
                - sCDF_StandardNormal(eta * (m - mu1 * t1) / s1) + Exp(2 * mu1 * hh / v ^ 2) * sCDF_StandardNormal(eta * (m - 2 * hh - mu1 * t1) / s1)
            Dim part1 As Double = S * Exp((b - r) * T2) * (1 + q) * (sCDF_BivariateStandardNormal(eta * (m - mu2 * t1) / s1, eta * (-k + mu2 * T2) / s2, -rho) _
                - Exp(2 * mu2 * hh / v ^ 2) * sCDF_BivariateStandardNormal(eta * (m - 2 * hh - mu2 * t1) / s1, eta * (2 * hh - k + mu2 * T2) / s2, -rho))
            Dim part2 As Double = -Exp(-r * T2) * X * (sCDF_BivariateStandardNormal(eta * (m - mu1 * t1) / s1, eta * (-k + mu1 * T2) / s2, -rho) _
                - Exp(2 * mu1 * hh / v ^ 2) * sCDF_BivariateStandardNormal(eta * (m - 2 * hh - mu1 * t1) / s1, eta * (2 * hh - k + mu1 * T2) / s2, -rho))
            Dim part3 As Double = -Exp(-r * T2) * q * (S * (S / X) ^ (-2 * b / v ^ 2) * sCDF_BivariateStandardNormal(eta * (m + mu1 * t1) / s1, eta * (-k - mu1 * T2) / s2, -rho) _
                - H * (H / X) ^ (-2 * b / v ^ 2) * sCDF_BivariateStandardNormal(eta * (m - 2 * hh + mu1 * t1) / s1, eta * (2 * hh - k - mu1 * T2) / s2, -rho))
            Dim part4 As Double = S * Exp((b - r) * T2) * ((1 + q) * sCDF_StandardNormal(eta * mu2 * (T2 - t1) / s3) + Exp(-b * (T2 - t1)) * (1 - q) * sCDF_StandardNormal(-eta * mu1 * (T2 - t1) / s3)) * g1 - Exp(-r * T2) * X * g2
            Dim OutValue As Double = eta * (part1 + part2 + part3 + part4)
            If tf.Substring(2, 1) = "i" Then Return sOptions_PartialFixedLB(tf, S, X, t1, T2, r, b, v) - OutValue
            Return OutValue
        End Function

        ''' <summary>
        ''' Soft barrier option (Hart and Ross): knocked in (or out) in proportion to how deep the
        ''' asset goes into the band between the barriers, i.e. the average of standard barrier options
        ''' over barriers spread evenly in the band. TypeFlag "cdi", "cdo": call, band below the asset
        ''' and the strike; "pdi", "pdo": put, band above the asset and the strike.
        ''' </summary>
        Public Shared Function sOptions_SoftBarrier(ByVal TypeFlag As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal LowerBarrier As Double, ByVal UpperBarrier As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim S As Double = AssetPrice, X As Double = StrikePrice, L As Double = LowerBarrier, U As Double = UpperBarrier
            Dim T As Double = TimeToMaturity, r As Double = RiskFreeRate, b As Double = CostOfCarry, v As Double = Volatility, vt As Double = v * Sqrt(T)
            Dim eta As Integer = sOptions_CallPutSign(TypeFlag)
            If eta = 0 Or Len(TypeFlag) < 3 Then Return 0
            Dim mu As Double = (b + v ^ 2 / 2) / v ^ 2
            Dim lambda1 As Double = Exp(-0.5 * v ^ 2 * T * (mu + 0.5) * (mu - 0.5)), lambda2 As Double = Exp(-0.5 * v ^ 2 * T * (mu - 0.5) * (mu - 1.5))
            Dim d1 As Double = Log(U ^ 2 / (S * X)) / vt + mu * vt, d2 As Double = d1 - (mu + 0.5) * vt
            Dim d3 As Double = Log(U ^ 2 / (S * X)) / vt + (mu - 1) * vt, d4 As Double = d3 - (mu - 0.5) * vt
            Dim e1 As Double = Log(L ^ 2 / (S * X)) / vt + mu * vt, e2 As Double = e1 - (mu + 0.5) * vt
            Dim e3 As Double = Log(L ^ 2 / (S * X)) / vt + (mu - 1) * vt, e4 As Double = e3 - (mu - 0.5) * vt
            Dim InValue As Double = eta / (U - L) * (S * Exp((b - r) * T) * S ^ (-2 * mu) * (S * X) ^ (mu + 0.5) / (2 * (mu + 0.5)) _
                * ((U ^ 2 / (S * X)) ^ (mu + 0.5) * sCDF_StandardNormal(eta * d1) - lambda1 * sCDF_StandardNormal(eta * d2) - (L ^ 2 / (S * X)) ^ (mu + 0.5) * sCDF_StandardNormal(eta * e1) + lambda1 * sCDF_StandardNormal(eta * e2)) _
                - X * Exp(-r * T) * S ^ (-2 * (mu - 1)) * (S * X) ^ (mu - 0.5) / (2 * (mu - 0.5)) _
                * ((U ^ 2 / (S * X)) ^ (mu - 0.5) * sCDF_StandardNormal(eta * d3) - lambda2 * sCDF_StandardNormal(eta * d4) - (L ^ 2 / (S * X)) ^ (mu - 0.5) * sCDF_StandardNormal(eta * e3) + lambda2 * sCDF_StandardNormal(eta * e4)))
            If LCase(TypeFlag).Substring(2, 1) = "o" Then Return sOptions_GeneralizedBlackScholes(TypeFlag, S, X, T, r, b, v) - InValue
            Return InValue
        End Function

        ''' <summary>
        ''' Continuous geometric average rate option (Kemna and Vorst), also when part of the
        ''' averaging period has passed: AveragePrice is then the geometric average so far, over
        ''' OriginalTimeToMaturity - RemainingTimeToMaturity.
        ''' </summary>
        Public Shared Function sOptions_GeometricAverageRateOption(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal AveragePrice As Double, ByVal StrikePrice As Double, ByVal OriginalTimeToMaturity As Double, ByVal RemainingTimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim w As Integer = sOptions_CallPutSign(CallOrPut), T As Double = OriginalTimeToMaturity, T2 As Double = RemainingTimeToMaturity, v As Double = Volatility
            ' Log of the final average is normal with mean m and standard deviation s.
            Dim m As Double = T2 * (Log(AssetPrice) + (CostOfCarry - v ^ 2 / 2) * T2 / 2) / T
            If T > T2 Then m += (T - T2) * Log(AveragePrice) / T
            Dim s As Double = v * T2 * Sqrt(T2 / 3) / T
            Dim d1 As Double = (m - Log(StrikePrice) + s ^ 2) / s
            Return w * Exp(-RiskFreeRate * T2) * (Exp(m + s ^ 2 / 2) * sCDF_StandardNormal(w * d1) - StrikePrice * sCDF_StandardNormal(w * (d1 - s)))
        End Function

        ''' <summary>
        ''' Arithmetic average rate option, Turnbull and Wakeman: the average over the rest of the
        ''' averaging period (starting TimeToStartAveragePeriod from now) is taken as lognormal with
        ''' its first two moments. When the period has been running for OriginalTimeToMaturity -
        ''' RemainingTimeToMaturity, AveragePrice is the average so far and the strike is adjusted.
        ''' </summary>
        Public Shared Function sOptions_TurnbullWakemanAsian(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal AveragePrice As Double, ByVal StrikePrice As Double, ByVal OriginalTimeToMaturity As Double, ByVal RemainingTimeToMaturity As Double, ByVal TimeToStartAveragePeriod As Double, ByVal RiskFreeRate As Double, ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double
            Dim T As Double = OriginalTimeToMaturity, T2 As Double = RemainingTimeToMaturity, tau As Double = TimeToStartAveragePeriod
            Dim b As Double = CostOfCarry, v As Double = Volatility, X As Double = StrikePrice
            Dim m1 As Double = If(b = 0, 1, (Exp(b * T2) - Exp(b * tau)) / (b * (T2 - tau)))
            Dim m2 As Double = 2 * Exp((2 * b + v ^ 2) * T2) / ((b + v ^ 2) * (2 * b + v ^ 2) * (T2 - tau) ^ 2) _
                + 2 * Exp((2 * b + v ^ 2) * tau) / (b * (T2 - tau) ^ 2) * (1 / (2 * b + v ^ 2) - Exp(b * (T2 - tau)) / (b + v ^ 2))
            Dim bA As Double = Log(m1) / T2, vA As Double = Sqrt(Log(m2) / T2 - 2 * bA)
            If T > T2 Then
                X = (T * X - (T - T2) * AveragePrice) / T2
                Return sOptions_GeneralizedBlackScholes(CallOrPut, AssetPrice, X, T2, RiskFreeRate, bA, vA) * T2 / T
            End If
            Return sOptions_GeneralizedBlackScholes(CallOrPut, AssetPrice, X, T2, RiskFreeRate, bA, vA)
        End Function

#End Region

    End Class

End Class
