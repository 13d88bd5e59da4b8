' Converts term-structure vectors between forward yields, spot yields, discount factors and
' accumulation factors, and prices European options with closed-form Black–Scholes-family
' formulas. Each yield conversion takes an optional tenor vector (default 1, 2, 3, …) and an
' optional compounding flag that defaults to continuous when missing. Composite conversions chain
' the primitive ones, with discount factors as the common intermediate form. The option pricers
' share the same d1/d2 structure and the standard normal CDF. A private recursive helper evaluates
' the bivariate standard normal CDF.
Imports System.Math
Imports Microsoft.Office.Interop.Excel
Imports AddinExpress.XL
Imports System.Windows.Forms
Imports System.Drawing
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization
Imports Extreme.Mathematics.LinearAlgebra
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Public Class XLLModule1
   Inherits AddinExpress.MSO.ADXXLLModule
   Partial Friend Class XLLContainer

#Region "Interest rates related functions"

#Region "InterestRatesConvert functions"
      ''' <summary>
      ''' Forward yields are first turned into spot yields by sInterestRatesConvert_ForwardToSpot
      ''' with the same tenor and flag, and those spot yields are then discounted. The result is a
      ''' Double() returned as Object.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_ForwardToDiscountFactor(ByVal ForwardYieldVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         ' Any supplied flag value is later coerced with CBool, so only a missing argument selects
         ' the default.
         If (sIsMissing(ContinuousCompoundedReturns)) Then ContinuousCompoundedReturns = True
         Dim GlobalValue1D() As Double
         Dim SpotVector() As Double = sInterestRatesConvert_ForwardToSpot(ForwardYieldVector, TenorVector, ContinuousCompoundedReturns)
         ' The output and tenor arrays are sized from the spot vector, so the tenor input must
         ' have at least as many entries.
         Dim MaxCnt As Integer = UBound(SpotVector)
         Dim LocalTenorVector(MaxCnt) As Double

         ' Setting up Tenor
         If sIsMissing(TenorVector) = True Then
            ' Default tenors are one-based, so three yields get tenors 1, 2 and 3.
            For i = 0 To MaxCnt
               LocalTenorVector(i) = i + 1
            Next
         Else
            ' The tenor argument is tried as a 2D object range, then as a 2D double array, and
            ' finally as a single scalar placed in slot 0. In the scalar case the remaining slots
            ' keep their zero initial value. A converted tenor vector shorter than the yield
            ' vector makes the loops below raise an index exception.
            Try
               LocalTenorVector = SAFEExtreme.xFromObject2dToDouble1d(TenorVector)
            Catch ex As Exception
               Try
                  LocalTenorVector = SAFEExtreme.xFromDouble2dTo1d(TenorVector)
               Catch
                  LocalTenorVector(0) = CType(TenorVector, Double)
               End Try
            End Try
         End If

         ReDim GlobalValue1D(MaxCnt)
         If CBool(ContinuousCompoundedReturns) Then
            For i = 0 To MaxCnt
               ' Continuous discounting: spot 0.05 at tenor 2 gives exp(-0.1) ≈ 0.9048.
               GlobalValue1D(i) = Math.Exp(-SpotVector(i) * LocalTenorVector(i))
            Next
         Else
            For i = 0 To MaxCnt
               ' Annual compounding: spot 0.05 at tenor 2 gives 1.05^-2 ≈ 0.9070.
               GlobalValue1D(i) = ((1 + SpotVector(i)) ^ (-LocalTenorVector(i)))
            Next
         End If
         Return GlobalValue1D
      End Function
      ''' <summary>
      ''' This is the direct spot-to-discount step, with the same tenor and flag handling as the
      ''' forward version.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_SpotToDiscountFactor(ByVal SpotYieldVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         If (sIsMissing(ContinuousCompoundedReturns)) Then ContinuousCompoundedReturns = True
         ' The input array is borrowed only to read its bound. The ReDim below allocates a fresh
         ' array, so the caller's yields are not overwritten while the loop reads them.
         Dim GlobalValue1D() As Double = SpotYieldVector
         Dim MaxCnt As Integer = UBound(GlobalValue1D)
         Dim LocalTenorVector(MaxCnt) As Double
         ' Setting up Tenor
         If sIsMissing(TenorVector) = True Then
            For i = 0 To MaxCnt
               LocalTenorVector(i) = i + 1
            Next
         Else
            Try
               LocalTenorVector = SAFEExtreme.xFromObject2dToDouble1d(TenorVector)
            Catch ex As Exception
               Try
                  LocalTenorVector = SAFEExtreme.xFromDouble2dTo1d(TenorVector)
               Catch
                  LocalTenorVector(0) = CType(TenorVector, Double)
               End Try
            End Try

         End If
         ReDim GlobalValue1D(MaxCnt)
         If CBool(ContinuousCompoundedReturns) Then
            For i = 0 To MaxCnt
               GlobalValue1D(i) = Math.Exp(-SpotYieldVector(i) * LocalTenorVector(i))
            Next
         Else
            For i = 0 To MaxCnt
               GlobalValue1D(i) = ((1 + SpotYieldVector(i)) ^ (-LocalTenorVector(i)))
            Next
         End If
         Return GlobalValue1D

      End Function
      ''' <summary>
      ''' This inverts the spot-to-discount-factor formulas, element by element against the matching
      ''' tenor.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_DiscountFactorToSpot(ByVal DiscountFactorsVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         If (sIsMissing(ContinuousCompoundedReturns)) Then ContinuousCompoundedReturns = True
         Dim InVector() As Double = DiscountFactorsVector
         Dim MaxCnt As Integer = UBound(InVector)
         Dim LocalTenorVector(MaxCnt) As Double

         Dim OutVector() As Double

         ' Setting up Tenor
         If sIsMissing(TenorVector) = True Then
            For i = 0 To MaxCnt
               LocalTenorVector(i) = i + 1
            Next
         Else
            Try
               LocalTenorVector = SAFEExtreme.xFromObject2dToDouble1d(TenorVector)
            Catch ex As Exception
               Try
                  LocalTenorVector = SAFEExtreme.xFromDouble2dTo1d(TenorVector)
               Catch
                  LocalTenorVector(0) = CType(TenorVector, Double)
               End Try
            End Try
         End If

         ReDim OutVector(MaxCnt)

         If CBool(ContinuousCompoundedReturns) Then
            For i As Integer = 0 To MaxCnt
               ' ln(1/DF)/t: DF 0.9048 at tenor 2 gives about 0.05. A zero tenor divides by zero
               ' and yields Infinity or NaN rather than an exception.
               OutVector(i) = Math.Log(1 / InVector(i)) / LocalTenorVector(i)
            Next
         Else
            For i As Integer = 0 To MaxCnt
               ' (1/DF)^(1/t) − 1: DF 0.9070 at tenor 2 gives 1.05 − 1 = 0.05.
               OutVector(i) = (1 / InVector(i)) ^ (1 / LocalTenorVector(i)) - 1
            Next
         End If

         Return OutVector
      End Function
      ''' <summary>
      ''' The conversion goes through spot yields, and both steps receive the same tenor and
      ''' compounding arguments, so the two must be consistent.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_DiscountFactorToForward(ByVal DiscountFactorsVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         Dim OutVector() As Double
         Dim tempVector() As Double
         tempVector = sInterestRatesConvert_DiscountFactorToSpot(DiscountFactorsVector, TenorVector, ContinuousCompoundedReturns)
         OutVector = sInterestRatesConvert_SpotToForward(tempVector, TenorVector, ContinuousCompoundedReturns)
         Return OutVector

      End Function
      ''' <summary>
      ''' Each accumulation factor is the reciprocal of its discount factor, for example 0.8 → 1.25.
      ''' A zero factor gives +Infinity under Double division.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_DiscountFactorToAccumulationFactor(ByVal DiscountFactorsVector() As Double) As Object
         Dim MaxCnt As Integer = UBound(DiscountFactorsVector)
         Dim OutVector(MaxCnt) As Double
         For i As Integer = 0 To MaxCnt
            OutVector(i) = 1 / DiscountFactorsVector(i)
         Next
         Return OutVector
      End Function
      ''' <summary>
      ''' This is the exact inverse of the previous function, again taking reciprocals element by
      ''' element.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_AccumulationFactorToDiscountFactor(ByVal AccumulationFactorsVector() As Double) As Object
         Dim MaxCnt As Integer = UBound(AccumulationFactorsVector)
         Dim OutVector(MaxCnt) As Double
         For i As Integer = 0 To MaxCnt
            OutVector(i) = 1 / AccumulationFactorsVector(i)
         Next
         Return OutVector
      End Function
      ''' <summary>
      ''' Spot yields are discounted first and then inverted. The tenor and flag matter only in the
      ''' first step.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_SpotToAccumulationFactor(ByVal SpotYieldVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         Dim OutVector() As Double
         Dim tempVector() As Double
         tempVector = sInterestRatesConvert_SpotToDiscountFactor(SpotYieldVector, TenorVector, ContinuousCompoundedReturns)
         OutVector = sInterestRatesConvert_DiscountFactorToAccumulationFactor(tempVector)
         Return OutVector
      End Function
      ''' <summary>
      ''' Forward yields go to discount factors, which pass through spot yields internally, and are
      ''' then inverted.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_ForwardToAccumulationFactor(ByVal ForwardYieldVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         Dim OutVector() As Double
         Dim tempVector() As Double
         tempVector = sInterestRatesConvert_ForwardToDiscountFactor(ForwardYieldVector, TenorVector, ContinuousCompoundedReturns)
         OutVector = sInterestRatesConvert_DiscountFactorToAccumulationFactor(tempVector)
         Return OutVector
      End Function
      ''' <summary>
      ''' Accumulation factors are inverted to discount factors before solving for spot yields with
      ''' the given tenor and flag.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_AccumulationFactorToSpot(ByVal AccumulationFactorsVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         Dim OutVector() As Double
         Dim tempVector() As Double
         tempVector = sInterestRatesConvert_AccumulationFactorToDiscountFactor(AccumulationFactorsVector)
         OutVector = sInterestRatesConvert_DiscountFactorToSpot(tempVector, TenorVector, ContinuousCompoundedReturns)
         Return OutVector
      End Function
      ''' <summary>
      ''' Accumulation factors are inverted and then routed through spot yields to forwards.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_AccumulationFactorToForward(ByVal AccumulationFactorsVector() As Double, Optional ByVal TenorVector As Object = Nothing, Optional ByVal ContinuousCompoundedReturns As Object = Nothing) As Object
         Dim OutVector() As Double
         Dim tempVector() As Double
         tempVector = sInterestRatesConvert_AccumulationFactorToDiscountFactor(AccumulationFactorsVector)
         OutVector = sInterestRatesConvert_DiscountFactorToForward(tempVector, TenorVector, ContinuousCompoundedReturns)
         Return OutVector
      End Function
      ''' <summary>
      ''' exp(c) − 1: a continuous 0.05 becomes about 0.05127 simple.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_ContinuousToSimpleCompoundedReturns(ByVal ContinousCompoundedReturns() As Double) As Object
         Dim MaxCnt As Integer = UBound(ContinousCompoundedReturns)
         Dim OutVector(MaxCnt) As Double

         For i = 0 To MaxCnt
            OutVector(i) = Math.Exp(ContinousCompoundedReturns(i)) - 1
         Next

         Return OutVector
      End Function
      ''' <summary>
      ''' ln(1 + s) is the inverse of the previous function: 0.05127 returns to 0.05. Values at or
      ''' below −1 give −Infinity or NaN.
      ''' </summary>
      Public Shared Function sInterestRatesConvert_SimpleToContinuousCompoundedReturns(ByVal SimpleCompoundedReturns() As Double) As Object
         Dim MaxCnt As Integer = UBound(SimpleCompoundedReturns)
         Dim OutVector(MaxCnt) As Double

         For i = 0 To MaxCnt
            OutVector(i) = Math.Log(1 + SimpleCompoundedReturns(i))
         Next

         Return OutVector
      End Function
#End Region

#End Region

#Region "Options"

#Region "Option pricing helper functions"
      ''' <summary>
      ''' Evaluates P(X ≤ a, Y ≤ b) for standard normals with correlation rho. A 25-term double sum
      ''' over the two five-element tables is used only when a, b and rho are all non-positive.
      ''' Every other sign pattern is rewritten, by recursion, into calls that reach that case. If
      ''' no branch applies, the initial 0 is returned.
      ''' </summary>
      Private Shared Function sCDF_BivariateStandardNormal(ByVal a As Double, ByVal b As Double, ByVal rho As Double) As Double
         Dim CDF_BivariateStandardNormal As Double = 0
         Dim a_, b_ As Double
         Dim i, j As Integer
         Dim weigh60, abscs60 As Object
         Dim Tanm1MinusTanMinus_Pi_period_sin_2 As Double
         Dim Arg1, Arg2, Arg3 As Double

         weigh60 = {0.24840615, 0.39233107, 0.21141819, 0.03324666, 0.00082485334}
         abscs60 = {0.10024215, 0.48281397, 1.0609498, 1.7797294, 2.6697604}

         ' Both limits are scaled by sqrt(2(1 − rho²)). With |rho| = 1 this divides by zero and
         ' the result is not finite.
         a_ = a / (Math.Sqrt(2 * (1 - Math.Pow(rho, 2))))
         b_ = b / (Math.Sqrt(2 * (1 - Math.Pow(rho, 2))))
         ' Base case: the tables are used pairwise as weights and nodes, and the sum is scaled by
         ' sqrt(1 − rho²)/π at the end.
         If (a <= 0 And b <= 0 And rho <= 0) Then
            Tanm1MinusTanMinus_Pi_period_sin_2 = 0
            For i = 0 To 4
               For j = 0 To 4
                  Tanm1MinusTanMinus_Pi_period_sin_2 += weigh60(i) * weigh60(j) * Math.Exp(a_ * (2 * abscs60(i) - a_) _
                                                                                + b_ * (2 * abscs60(j) - b_) _
                                                                                + 2 * rho * (abscs60(i) - a_) * (abscs60(j) - b_))
               Next
            Next
            CDF_BivariateStandardNormal = Math.Sqrt(1 - Math.Pow(rho, 2)) / Math.PI * Tanm1MinusTanMinus_Pi_period_sin_2
         ElseIf (a <= 0 And b >= 0 And rho >= 0) Then
            ' For a ≤ 0, b ≥ 0 and rho ≥ 0, the identity M(a,b,ρ) = N(a) − M(a,−b,−ρ) gives a call
            ' whose arguments are all non-positive.
            CDF_BivariateStandardNormal = sCDF_StandardNormal(a) - sCDF_BivariateStandardNormal(a, -b, -rho)
         ElseIf (a >= 0 And b <= 0 And rho >= 0) Then
            ' This mirrors the previous case with the roles of a and b swapped.
            CDF_BivariateStandardNormal = sCDF_StandardNormal(b) - sCDF_BivariateStandardNormal(-a, b, -rho)
         ElseIf (a >= 0 And b >= 0 And rho <= 0) Then
            ' With both limits non-negative and rho ≤ 0, negating both limits while keeping rho
            ' lands in the base case.
            CDF_BivariateStandardNormal = sCDF_StandardNormal(a) _
                                          + sCDF_StandardNormal(b) _
                                          - 1 _
                                          + sCDF_BivariateStandardNormal(-a, -b, rho)
         ElseIf (a * b * rho > 0) Then
            ' The general case splits into two probabilities, each with a zero second limit. Each
            ' has its own correlation built from a, b and sqrt(a² − 2ρab + b²).
            Arg1 = (rho * a - b) * Math.Sign(a) / Math.Sqrt(Math.Pow(a, 2) - 2 * rho * a * b + Math.Pow(b, 2))
            Arg2 = (rho * b - a) * Math.Sign(b) / Math.Sqrt(Math.Pow(a, 2) - 2 * rho * a * b + Math.Pow(b, 2))
            ' Math.Sign returns integers, so this is 0 when a and b share a sign and 2/4 = 0.5
            ' when they differ.
            Arg3 = (1 - Math.Sign(a) * Math.Sign(b)) / 4
            CDF_BivariateStandardNormal = sCDF_BivariateStandardNormal(a, 0, Arg1) _
                                          + sCDF_BivariateStandardNormal(b, 0, Arg2) - Arg3
         End If

         Return CDF_BivariateStandardNormal
      End Function
#End Region

#Region "BlackScholes on spot"
      ''' <summary>
      ''' Only the first letter of CallOrPut counts, case-insensitively: "Call" and "c" both price a
      ''' call. Any other letter returns 0, and an empty string makes Substring throw. A zero T or
      ''' volatility makes d1 divide by zero.
      ''' </summary>
      Public Shared Function sOptions_BlackScholes(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal Volatility As Double) As Double
         Dim S As Double = AssetPrice
         Dim K As Double = StrikePrice
         Dim T As Double = TimeToMaturity
         Dim r As Double = RiskFreeRate
         Dim v As Double = Volatility
         Dim BlackScholes As Double = 0
         Dim d1, d2 As Double
         ' Example: S = K = 100, T = 1, r = 0.05, v = 0.2 gives d1 = 0.07/0.2 = 0.35 and d2 =
         ' 0.15.
         d1 = (Log(S / K) + (r + (v ^ 2) / 2) * T) / (v * Math.Sqrt(T))
         d2 = d1 - v * Math.Sqrt(T)
         If UCase(CallOrPut).Substring(0, 1) = "C" Then
            ' Continuing the example: 100·N(0.35) − 95.12·N(0.15) ≈ 63.68 − 53.23 ≈ 10.45.
            BlackScholes = S * sCDF_StandardNormal(d1) - K * Math.Exp(-r * T) * sCDF_StandardNormal(d2)
         ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
            ' The put uses the negated d values, so call − put = S − K·e^(−rT) holds.
            BlackScholes = K * Math.Exp(-r * T) * sCDF_StandardNormal(-d2) - S * sCDF_StandardNormal(-d1)
         End If
         Return BlackScholes
      End Function
      ''' <summary>
      ''' This adds a continuous dividend yield q, which lowers the drift in d1 and discounts the
      ''' asset leg. With q = 0 it matches sOptions_BlackScholes.
      ''' </summary>
      Public Shared Function sOptions_Merton73(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal DividendYield As Double, ByVal Volatility As Double) As Double
         Dim S As Double = AssetPrice
         Dim K As Double = StrikePrice
         Dim T As Double = TimeToMaturity
         Dim r As Double = RiskFreeRate
         Dim v As Double = Volatility
         Dim q As Double = DividendYield
         Dim Merton73 As Double = 0
         Dim d1, d2 As Double

         ' The drift is r − q, so a higher yield pushes d1 down and reduces the call value.
         d1 = (Log(S / K) + (r - q + (v ^ 2) / 2) * T) / (v * Math.Sqrt(T))
         d2 = d1 - v * Math.Sqrt(T)

         If UCase(CallOrPut).Substring(0, 1) = "C" Then
            Merton73 = S * Math.Exp(-q * T) * sCDF_StandardNormal(d1) - K * Math.Exp(-r * T) * sCDF_StandardNormal(d2)
         ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
            Merton73 = K * Math.Exp(-r * T) * sCDF_StandardNormal(-d2) - S * Math.Exp(-q * T) * sCDF_StandardNormal(-d1)
         End If
         Return Merton73
      End Function
      ''' <summary>
      ''' The underlying is a futures price, so d1 has no rate drift. The whole payoff is discounted
      ''' once at e^(−rT).
      ''' </summary>
      Public Shared Function sOptions_Black76(ByVal CallOrPut As String, ByVal FuturesPrice As Double, ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal RiskFreeRate As Double, ByVal Volatility As Double) As Double
         Dim S As Double = FuturesPrice
         Dim K As Double = StrikePrice
         Dim T As Double = TimeToMaturity
         Dim r As Double = RiskFreeRate
         Dim v As Double = Volatility
         Dim _Black76 As Double = 0
         Dim d1, d2 As Double
         ' With F = K, d1 reduces to v·sqrt(T)/2: v = 0.2 and T = 1 give 0.1.
         d1 = (Log(S / K) + ((v ^ 2) / 2 * T)) / (v * Math.Sqrt(T))
         d2 = d1 - v * Math.Sqrt(T)
         If UCase(CallOrPut).Substring(0, 1) = "C" Then
            _Black76 = Math.Exp(-r * T) * (S * sCDF_StandardNormal(d1) - K * sCDF_StandardNormal(d2))
         ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
            _Black76 = Math.Exp(-r * T) * (K * sCDF_StandardNormal(-d2) - S * sCDF_StandardNormal(-d1))
         End If
         Return _Black76
      End Function
      ''' <summary>
      ''' Currency options: the foreign rate plays the role of Merton73's dividend yield. S must be
      ''' quoted as domestic units per one foreign unit.
      ''' </summary>
      Public Shared Function sOptions_GarmanKolhagen(ByVal CallOrPut As String, ByVal CurrentExchangeRate_DomesticPerForeign As Double, ByVal StrikeExchangeRate As Double, ByVal TimeToMaturity As Double, ByVal DomesticRiskFreeRate As Double, ByVal ForeignRiskFreeRate As Double, ByVal Volatility As Double) As Double
         Dim S As Double = CurrentExchangeRate_DomesticPerForeign
         Dim K As Double = StrikeExchangeRate
         Dim T As Double = TimeToMaturity
         Dim rd As Double = DomesticRiskFreeRate
         Dim rf As Double = ForeignRiskFreeRate
         Dim v As Double = Volatility
         Dim GarmanKolhagen As Double = 0
         Dim d1, d2 As Double
         ' The drift is rd − rf, which is the interest differential between the two currencies.
         d1 = (Log(S / K) + (rd - rf + (v ^ 2) / 2) * T) / (v * Math.Sqrt(T))
         d2 = d1 - v * Math.Sqrt(T)
         If UCase(CallOrPut).Substring(0, 1) = "C" Then
            ' The foreign leg is discounted at rf and the strike at rd. Swapping the two rate
            ' arguments therefore changes the price.
            GarmanKolhagen = S * Math.Exp(-rf * T) * sCDF_StandardNormal(d1) - K * Math.Exp(-rd * T) * sCDF_StandardNormal(d2)
         ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
            GarmanKolhagen = K * Math.Exp(-rd * T) * sCDF_StandardNormal(-d2) - S * Math.Exp(-rf * T) * sCDF_StandardNormal(-d1)
         End If
         Return GarmanKolhagen
      End Function
#End Region

#End Region

   End Class
End Class
