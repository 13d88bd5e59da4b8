' Holds three shared pricing functions on XLLContainer that turn Double market inputs into one
' price each. Each function first copies its arguments into short local names and builds
' standardized log-price terms. It then uses a string or integer flag to pick a sign pattern or a
' case, and combines values from sCDF_StandardNormal, and for the first function also
' sCDF_BivariateStandardNormal, into a discounted sum. The functions share no state, so calls can
' come in any order. Result starts at 0 and is returned unchanged when the flag matches no case.
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' Needs TimeToStartLookbackPeriod strictly between 0 and TimeToMaturity, because both
        ''' Sqrt(Tstart) and Sqrt(T - Tstart) appear in denominators. Needs a nonzero CostOfCarry
        ''' because several terms carry v^2/(2*b). AssetPrice and StrikePrice must be positive for
        ''' Log(l / x). An empty CallOrPut makes Substring(0, 1) throw. A string starting with any
        ''' letter other than C or P returns 0.
        ''' </summary>
        Public Shared Function sOptions_PartialFixedLB(ByVal CallOrPut As String, _
                                                          ByVal AssetPrice As Double, _
                                                          ByVal StrikePrice As Double, _
                                                          ByVal TimeToStartLookbackPeriod As Double, _
                                                          ByVal TimeToMaturity As Double, _
                                                          ByVal RiskFreeRate As Double, _
                                                          ByVal CostOfCarry As Double, _
                                                          ByVal Volatility As Double _
                                                      ) As Double

            Dim l As Double ' Asset price
            Dim x As Double ' Strike price
            Dim Tstart As Double
            Dim T As Double
            Dim r As Double
            Dim b As Double
            Dim v As Double
            Dim z, Z1, Z2, y, Y1, Y2 As Double
            Dim Result As Double

            l = AssetPrice
            x = StrikePrice
            Tstart = TimeToStartLookbackPeriod
            T = TimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            v = Volatility

            Result = 0


            ' z and Z1 use the full horizon T. Y1 and Y2 use only Tstart. Example: l = x, b =
            ' 0.05, v = 0.2, T = 1 gives z = (0 + 0.07) * 1 / 0.2 = 0.35 and Z1 = 0.35 - 0.2 =
            ' 0.15.
            z = (System.Math.Log(l / x) + (b + v ^ 2 / 2) * T) / (v * System.Math.Sqrt(T))
            Z1 = z - v * System.Math.Sqrt(T)
            ' Z2 and y cover the remaining span T - Tstart and have no Log(l / x) term, so they
            ' depend only on carry, volatility and that span.
            Z2 = (b + v ^ 2 / 2) * (T - Tstart) / (v * System.Math.Sqrt(T - Tstart))
            y = Z2 - v * System.Math.Sqrt(T - Tstart)
            Y1 = (System.Math.Log(l / x) + (b + v ^ 2 / 2) * Tstart) / (v * System.Math.Sqrt(Tstart))
            Y2 = Y1 - v * System.Math.Sqrt(Tstart)

            ' Only the first character is tested, after upper-casing, so "call", "C" and "Calls"
            ' all take this branch.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then 'Call 
                ' The bivariate terms link the Tstart and T horizons with correlation ±Sqrt(Tstart
                ' / T) or ±Sqrt(1 - Tstart / T). The last term is the product of two separate
                ' univariate values in Y1 and y.
                Result = l * System.Math.Exp((b - r) * T) * sCDF_StandardNormal(z) - System.Math.Exp(-r * T) * x * sCDF_StandardNormal(Z1) + _
                         l * System.Math.Exp(-r * T) * (v ^ 2) / (2 * b) * ( _
                                                                         -(l / x) ^ (-2 * (b) / (v ^ 2)) * sCDF_BivariateStandardNormal(z - 2 * b * System.Math.Sqrt(T) / v, -Y1 + 2 * b * System.Math.Sqrt(Tstart) / v, -System.Math.Sqrt(Tstart / T)) + _
                                                                         (System.Math.Exp(b * T) * sCDF_BivariateStandardNormal(Z2, z, System.Math.Sqrt(1 - Tstart / T))) _
                                                                        ) _
                         - l * System.Math.Exp((b - r) * T) * sCDF_BivariateStandardNormal(-Z2, z, -System.Math.Sqrt(1 - Tstart / T)) _
                         - x * System.Math.Exp(-r * T) * sCDF_BivariateStandardNormal(Y2, -Z1, -System.Math.Sqrt(Tstart / T)) + _
                         (System.Math.Exp(-b * (T - Tstart)) * (1 - (v ^ 2) / (2 * b)) * l * System.Math.Exp((b - r) * T)) * sCDF_StandardNormal(Y1) * sCDF_StandardNormal(-y)


            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then 'Put
                ' Mirrors the call sum: the same building blocks appear with their normal
                ' arguments negated and the signs of the outer terms reversed.
                Result = x * System.Math.Exp(-r * T) * sCDF_StandardNormal(-Z1) - l * System.Math.Exp((b - r) * T) * sCDF_StandardNormal(-z) + _
                       l * System.Math.Exp(-r * T) * (v ^ 2) / (2 * b) * ( _
                                                                         ((l / x) ^ (-2 * (b) / (v ^ 2))) * sCDF_BivariateStandardNormal(-z + 2 * b * System.Math.Sqrt(T) / v, Y1 - 2 * b * System.Math.Sqrt(Tstart) / v, -System.Math.Sqrt(Tstart / T)) - _
                                                                         System.Math.Exp(b * T) * sCDF_BivariateStandardNormal(-Z2, -z, System.Math.Sqrt(1 - Tstart / T)) _
                                                                       ) + _
                       l * System.Math.Exp((b - r) * T) * sCDF_BivariateStandardNormal(Z2, -z, -System.Math.Sqrt(1 - Tstart / T)) + _
                       x * System.Math.Exp(-r * T) * sCDF_BivariateStandardNormal(-Y2, Z1, -System.Math.Sqrt(Tstart / T)) - _
                       (System.Math.Exp(-b * (T - Tstart)) * (1 - (v ^ 2) / (2 * b)) * l * System.Math.Exp((b - r) * T)) * sCDF_StandardNormal(-Y1) * sCDF_StandardNormal(y)

            End If

            Return Result
        End Function


        ''' <summary>
        ''' TypeFlag chooses both the sign w and the type q. Any value outside 1 to 3, including 0
        ''' or 5, is priced the same as 4. CostOfCarry must be nonzero because of the v^2/(2*b)
        ''' factors. Both prices must be positive for the Log.
        ''' </summary>
        Public Shared Function sOptions_ExtremeSpreadOption(ByVal TypeFlag As Integer, _
                                                          ByVal AssetPrice As Double, _
                                                          ByVal AssetPriceMinimum As Double, _
                                                          ByVal AssetPriceMaximum As Double, _
                                                          ByVal FirstTimePeriod As Double, _
                                                          ByVal TimeToMaturity As Double, _
                                                          ByVal RiskFreeRate As Double, _
                                                          ByVal CostOfCarry As Double, _
                                                          ByVal Volatility As Double _
                                                      ) As Double

            Dim l As Double        ' Asset price at time I
            Dim Mmin As Double     ' Asset price minimum until time I
            Dim Mmax As Double     ' Asset price maximum until time I
            Dim x As Double        ' Minimum/maximum asset price until time T 
            Dim T As Double
            Dim t1 As Double
            Dim r As Double
            Dim b As Double
            Dim v As Double        'Volatility
            Dim w As Integer       'Variable to define call(w=1) or put (w=-1)
            Dim q As Integer       'Variable which defines whether the call/put is of max (q=-1) or of min (q=1) type
            Dim mu, mu2 As Double
            Dim z1 As Double
            Dim Result As Double

            l = AssetPrice
            Mmin = AssetPriceMinimum
            Mmax = AssetPriceMaximum
            t1 = FirstTimePeriod
            T = TimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            v = Volatility

            Result = 0

            ' Mapping: 1 gives w=1,q=1; 2 gives w=-1,q=1; 3 gives w=1,q=-1; anything else gives
            ' w=-1,q=-1.
            If TypeFlag = 1 Or TypeFlag = 3 Then
                w = 1
            Else
                w = -1
            End If

            If TypeFlag = 1 Or TypeFlag = 2 Then
                q = 1
            Else
                q = -1
            End If

            ' Flags 1 and 4 (q*w = 1) use AssetPriceMaximum as x. Flags 2 and 3 use
            ' AssetPriceMinimum.
            If q * w = 1 Then
                x = Mmax
            ElseIf q * w = -1 Then
                x = Mmin
            End If

            ' Example: b = 0.05, v = 0.2 gives mu = 0.05 - 0.02 = 0.03 and mu2 = 0.07. z1 is the
            ' log distance from the current price to the chosen extreme, so it is 0 when they are
            ' equal.
            mu = b - (v ^ 2) / 2.0
            mu2 = mu + v ^ 2
            z1 = System.Math.Log(x / l)

            ' This branch evaluates each term at both T and FirstTimePeriod, then takes their
            ' difference, so t1 must be positive for Sqrt(t1).
            If q = 1 Then
                Result = w * ( _
                l * System.Math.Exp((b - r) * T) * (1 + (v ^ 2) / (2 * b)) * sCDF_StandardNormal(w * (-z1 + mu2 * T) / (v * System.Math.Sqrt(T))) - _
                System.Math.Exp(-r * (T - t1)) * l * System.Math.Exp((b - r) * T) * (1 + (v ^ 2) / (2 * b)) * sCDF_StandardNormal(w * (-z1 + mu2 * t1) / (v * System.Math.Sqrt(t1))) + _
                System.Math.Exp(-r * T) * x * sCDF_StandardNormal(w * (z1 - mu * T) / (v * System.Math.Sqrt(T))) - _
                System.Math.Exp(-r * T) * x * (v ^ 2) / (2 * b) * System.Math.Exp(2 * mu * z1 / (v ^ 2)) * sCDF_StandardNormal(w * (-z1 - mu * T) / (v * System.Math.Sqrt(T))) - _
                System.Math.Exp(-r * T) * x * sCDF_StandardNormal(w * (z1 - mu * t1) / (v * System.Math.Sqrt(t1))) + _
                System.Math.Exp(-r * T) * x * (v ^ 2) / (2 * b) * System.Math.Exp(2 * mu * z1 / (v ^ 2)) * sCDF_StandardNormal(w * (-z1 - mu * t1) / (v * System.Math.Sqrt(t1))) _
                )
            ElseIf q = -1 Then
                ' This branch uses the span T - t1 in place of t1, so FirstTimePeriod must be less
                ' than TimeToMaturity here.
                Result = -w * ( _
                l * System.Math.Exp((b - r) * T) * (1 + (v ^ 2) / (2 * b)) * sCDF_StandardNormal(w * (z1 - mu2 * T) / (v * System.Math.Sqrt(T))) + _
                System.Math.Exp(-r * T) * x * sCDF_StandardNormal(w * (-z1 + mu * T) / (v * System.Math.Sqrt(T))) - _
                System.Math.Exp(-r * T) * x * (v ^ 2) / (2 * b) * System.Math.Exp(2 * mu * z1 / (v ^ 2)) * sCDF_StandardNormal(w * (z1 + mu * T) / (v * System.Math.Sqrt(T))) - _
                l * System.Math.Exp((b - r) * T) * (1 + (v ^ 2) / (2 * b)) * sCDF_StandardNormal(w * (-mu2 * (T - t1)) / (v * System.Math.Sqrt(T - t1))) - _
                System.Math.Exp(-r * (T - t1)) * l * System.Math.Exp((b - r) * T) * (1 - (v ^ 2) / (2 * b)) * sCDF_StandardNormal(w * (mu * (T - t1)) / (v * System.Math.Sqrt(T - t1))) _
                )
            End If

            Return Result
        End Function

        ''' <summary>
        ''' No return type is declared, so the Double Result goes back as Object. TypeFlag accepts
        ''' either a three-letter code such as "cdi" or a long name such as "down-and-in call", in
        ''' any letter case.
        ''' </summary>
        Public Shared Function sOptions_StandardBarrier(ByVal TypeFlag As String, _
                                                          ByVal AssetPrice As Double, _
                                                          ByVal StrikePrice As Double, _
                                                          ByVal Barrier As Double, _
                                                          ByVal CashRebate As Double, _
                                                          ByVal TimeToMaturity As Double, _
                                                          ByVal RiskFreeRate As Double, _
                                                          ByVal CostOfCarry As Double, _
                                                          ByVal Volatility As Double _
                                                      )

            Dim l As Double ' Asset price
            Dim x As Double ' Strike price
            Dim L1 As Double
            Dim k As Double
            Dim T As Double
            Dim r As Double
            Dim b As Double
            Dim v As Double
            Dim f1, f2, f3, f4, x1, x2, y1, y2, z As Double
            Dim phi, eta As Integer
            Dim mu, L2 As Double
            Dim Result As Double

            l = AssetPrice
            x = StrikePrice
            L1 = Barrier
            k = CashRebate
            T = TimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            v = Volatility

            ' Long names are rewritten to the three-letter codes. Later tests lower-case the flag
            ' again, so an input such as "CDI" also matches.
            If LCase(TypeFlag) = "downandincall" Or LCase(TypeFlag) = "down-and-in call" Then TypeFlag = "cdi"
            If LCase(TypeFlag) = "upandincall" Or LCase(TypeFlag) = "up-and-in call" Then TypeFlag = "cui"
            If LCase(TypeFlag) = "downandinput" Or LCase(TypeFlag) = "down-and-in put" Then TypeFlag = "pdi"
            If LCase(TypeFlag) = "upandinput" Or LCase(TypeFlag) = "up-and-in put" Then TypeFlag = "pui"
            If LCase(TypeFlag) = "downandoutcall" Or LCase(TypeFlag) = "down-and-out call" Then TypeFlag = "cdo"
            If LCase(TypeFlag) = "upandoutcall" Or LCase(TypeFlag) = "up-and-out call" Then TypeFlag = "cuo"
            If LCase(TypeFlag) = "downandoutput" Or LCase(TypeFlag) = "down-and-out put" Then TypeFlag = "pdo"
            If LCase(TypeFlag) = "upandoutput" Or LCase(TypeFlag) = "up-and-out put" Then TypeFlag = "puo"

            ' An unrecognized TypeFlag leaves phi and eta at their Integer default of 0, matches
            ' no Case, and so returns this 0.
            Result = 0

            ' Example: b = 0.05, v = 0.2, r = 0.05 gives mu = 0.03 / 0.04 = 0.75 and L2 =
            ' Sqrt(0.5625 + 2.5) = 1.75.
            mu = (b - v ^ 2 / 2) / (v ^ 2)
            L2 = System.Math.Sqrt(mu ^ 2 + (2 * r) / (v ^ 2))
            ' x1 measures distance to the strike and x2 distance to the barrier. y1 and y2 use the
            ' price reflected through the barrier (L1^2 / l). z uses L2 in place of 1 + mu, for
            ' the rebate term.
            x1 = System.Math.Log(l / x) / (v * System.Math.Sqrt(T)) + (1 + mu) * v * System.Math.Sqrt(T)
            x2 = System.Math.Log(l / L1) / (v * System.Math.Sqrt(T)) + (1 + mu) * v * System.Math.Sqrt(T)
            y1 = System.Math.Log((L1 ^ 2) / (l * x)) / (v * System.Math.Sqrt(T)) + (1 + mu) * v * System.Math.Sqrt(T)
            y2 = System.Math.Log(L1 / l) / (v * System.Math.Sqrt(T)) + (1 + mu) * v * System.Math.Sqrt(T)
            z = System.Math.Log(L1 / l) / (v * System.Math.Sqrt(T)) + L2 * v * System.Math.Sqrt(T)

            ' phi sets the sign for call (1) or put (-1). eta sets the sign for down (1) or up
            ' (-1). The in and out codes share the same pair.
            If LCase(TypeFlag) = "cdi" Or LCase(TypeFlag) = "cdo" Then
                phi = 1 : eta = 1
            ElseIf LCase(TypeFlag) = "cui" Or LCase(TypeFlag) = "cuo" Then
                phi = 1 : eta = -1
            ElseIf LCase(TypeFlag) = "pdi" Or LCase(TypeFlag) = "pdo" Then
                phi = -1 : eta = 1
            ElseIf LCase(TypeFlag) = "pui" Or LCase(TypeFlag) = "puo" Then
                phi = -1 : eta = -1
            End If

            ' f1 and f2 are discounted sums in x1 and x2. f3 and f4 are the same sums in y1 and
            ' y2, scaled by powers of L1 / l. Each case below adds or subtracts some of the four.
            f1 = phi * l * System.Math.Exp((b - r) * T) * sCDF_StandardNormal(phi * x1) - phi * x * System.Math.Exp(-r * T) * sCDF_StandardNormal(phi * x1 - phi * v * System.Math.Sqrt(T))
            f2 = phi * l * System.Math.Exp((b - r) * T) * sCDF_StandardNormal(phi * x2) - phi * x * System.Math.Exp(-r * T) * sCDF_StandardNormal(phi * x2 - phi * v * System.Math.Sqrt(T))
            f3 = phi * l * System.Math.Exp((b - r) * T) * (L1 / l) ^ (2 * (mu + 1)) * sCDF_StandardNormal(eta * y1) - phi * x * System.Math.Exp(-r * T) * (L1 / l) ^ (2 * mu) * sCDF_StandardNormal(eta * y1 - eta * v * System.Math.Sqrt(T))
            f4 = phi * l * System.Math.Exp((b - r) * T) * (L1 / l) ^ (2 * (mu + 1)) * sCDF_StandardNormal(eta * y2) - phi * x * System.Math.Exp(-r * T) * (L1 / l) ^ (2 * mu) * sCDF_StandardNormal(eta * y2 - eta * v * System.Math.Sqrt(T))

            ' value1 is added only in the knock-in cases and Value2 only in the knock-out cases.
            ' Both scale with k, so a zero CashRebate removes them.
            Dim value1 As Double = k * System.Math.Exp(-r * T) * (sCDF_StandardNormal(eta * x2 - eta * v * System.Math.Sqrt(T)) - (L1 / l) ^ (2 * mu) * sCDF_StandardNormal(eta * y2 - eta * v * System.Math.Sqrt(T)))
            Dim Value2 As Double = k * ((L1 / l) ^ ((mu) + L2) * sCDF_StandardNormal(eta * z) + (L1 / l) ^ ((mu) - L2) * sCDF_StandardNormal(eta * z - 2 * eta * L2 * v * System.Math.Sqrt(T)))

            ' Strike above the barrier and strike below it use different sums of f1 to f4. A
            ' strike exactly equal to the barrier takes the first branch.
            If CDbl(x) >= CDbl(L1) Then
                Select Case LCase(TypeFlag)
                    Case "cdi"
                        Result = f3 + value1
                    Case "cui"
                        Result = f1 + value1
                    Case "pdi"
                        Result = f2 - f3 + f4 + value1
                    Case "pui"
                        Result = f1 - f2 + f4 + value1
                    Case "cdo"
                        Result = f1 - f3 + Value2
                    Case "cuo"
                        ' With the strike at or above the barrier, this case keeps only the rebate
                        ' term Value2. The matching put case below does the same.
                        Result = Value2
                    Case "pdo"
                        Result = f1 - f2 + f3 - f4 + Value2
                    Case "puo"
                        Result = f2 - f4 + Value2
                End Select
            ElseIf CDbl(x) < CDbl(L1) Then
                ' Below the barrier the calls and puts swap roles. For example, cdi now uses f1 -
                ' f2 + f4, which the first branch gave to pui. A NaN strike or barrier fails both
                ' tests and returns 0.
                Select Case LCase(TypeFlag)
                    Case "cdi"
                        Result = f1 - f2 + f4 + value1
                    Case "cui"
                        Result = f2 - f3 + f4 + value1
                    Case "pdi"
                        Result = f1 + value1
                    Case "pui"
                        Result = f3 + value1
                    Case "cdo"
                        Result = f2 + Value2 - f4
                    Case "cuo"
                        Result = f1 - f2 + f3 - f4 + Value2
                    Case "pdo"
                        Result = Value2
                    Case "puo"
                        Result = f1 - f3 + Value2
                End Select
            End If

            Return Result
        End Function


    End Class

End Class
