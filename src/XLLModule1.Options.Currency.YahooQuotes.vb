' Prices closed-form currency, interest-rate and averaging options as worksheet functions, and
' fetches market data for the sheet: current quotes and historical series over HTTP, and a table
' of calendar names from a SQL database. Each pricing function copies its arguments into short
' local names and builds d1/d2-style terms. It then combines them through the standard normal
' distribution helpers. The Vasicek option calls the private bond-price function twice, once for
' each discount factor. Current quotes pass from the URL builder, through JSON parsing, to numeric
' conversion. Historical quotes are fetched one symbol at a time by blocking on tasks, then
' outer-joined into one array, with dates shifted to handle the workbook's 1904 date setting.
Option Explicit On

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        '########################################################
        '#  FINANCE                                             #
        '########################################################

        Public Shared Function sOptions_LevyAsian(ByVal CallOrPut As String, ByVal AssetPrice As Double, ByVal AveragePrice As Double, ByVal StrikePrice As Double, _
                                                  ByVal OriginalTimeToMaturity As Double, ByVal RemainingTimeToMaturity As Double, ByVal RiskFreeRate As Double, _
                                                  ByVal CostOfCarry As Double, ByVal Volatility As Double) As Double

            Dim S As Double
            Dim A As Double
            Dim X As Double
            Dim T As Double
            Dim t1 As Double
            Dim r As Double
            Dim b As Double
            Dim v As Double
            Dim M1 As Double
            Dim M2 As Double
            Dim EA As Double
            Dim adjK As Double
            Dim d1 As Double
            Dim d2 As Double

            S = AssetPrice
            A = AveragePrice
            X = StrikePrice
            T = OriginalTimeToMaturity
            t1 = RemainingTimeToMaturity
            r = RiskFreeRate
            b = CostOfCarry
            v = Volatility

            ' M1 equals exp(-r*t1) times S*(exp(b*t1) - 1)/(T*b), and M2 is the matching second
            ' moment before dividing by T^2. Both divide by CostOfCarry, so b must be nonzero.
            sOptions_LevyAsian = 0
            M1 = S / (T * b) * (Math.Exp((b - r) * t1) - Math.Exp(-r * t1))
            M2 = 2 * S ^ 2 / (b + v ^ 2) * ((Math.Exp((2 * b + v ^ 2) * t1) - 1) / (2 * b + v ^ 2) - (Math.Exp(b * t1) - 1) / b)
            EA = M2 / T ^ 2
            ' v is reused and now holds the log-variance ln(EA) - 2*(r*t1 + ln(M1)). The r*t1 term
            ' undoes the discounting already inside M1. d1 and d2 take its square root, so it must
            ' be positive.
            v = Math.Log(EA) - 2 * (r * t1 + Math.Log(M1))
            ' adjK removes the share of the average that is already fixed. With T=1, t1=0.25,
            ' A=100 and X=105, adjK = 105 - 0.75*100 = 30. The log below needs adjK > 0.
            adjK = X - (T - t1) / T * A
            d1 = 1 / Math.Sqrt(v) * (Math.Log(EA) / 2 - Math.Log(adjK))
            d2 = d1 - Math.Sqrt(v)
            ' Only the first letter of CallOrPut counts, and case is ignored. Any first letter
            ' other than C or P leaves the result at 0.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                sOptions_LevyAsian = M1 * sCDF_StandardNormal(d1) - adjK * Math.Exp(-r * t1) * sCDF_StandardNormal(d2)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                ' The put comes from the call by parity: the call value minus M1, plus the
                ' discounted adjusted strike.
                sOptions_LevyAsian = M1 * sCDF_StandardNormal(d1) - adjK * Math.Exp(-r * t1) * sCDF_StandardNormal(d2) - M1 + adjK * Math.Exp(-r * t1)
            End If

        End Function

        Public Shared Function sOptions_ForeignEquityOptionInDomesticCurrency(ByVal CallOrPut As String, ByVal ExchangeRate As Double, ByVal AssetPrice As Double, ByVal StrikePrice As Double, _
                                                                    ByVal TimeToMaturity As Double, ByVal DomesticRiskFreeRate As Double, ByVal DividendYield As Double, ByVal VolatilityStock As Double, _
                                                                    ByVal VolatilityCurrency As Double, ByVal Correlation As Double) As Double

            Dim FX As Double
            Dim S As Double
            Dim X As Double
            Dim T As Double
            Dim Rd As Double
            Dim b As Double
            Dim vS As Double
            Dim vFX As Double
            Dim p As Double
            Dim v As Double
            Dim d1 As Double
            Dim d2 As Double

            FX = ExchangeRate
            S = AssetPrice
            X = StrikePrice
            T = TimeToMaturity
            Rd = DomesticRiskFreeRate
            b = DividendYield
            vFX = VolatilityCurrency
            vS = VolatilityStock
            p = Correlation
            sOptions_ForeignEquityOptionInDomesticCurrency = 0
            ' Variance of the combined stock-times-currency value. With vFX=0.1, vS=0.2 and p=0.5,
            ' v = sqrt(0.01 + 0.04 + 0.02) ≈ 0.2646.
            v = Math.Sqrt(vFX ^ 2 + vS ^ 2 + 2 * p * vFX * vS)
            ' The underlying is the stock value converted to domestic currency, FX*S.
            ' DividendYield acts as a continuous yield and the domestic rate discounts, giving a
            ' generalized Black-Scholes formula. T and v must be positive.
            d1 = (Math.Log(FX * S / X) + (Rd - b + v ^ 2 / 2) * T) / (v * Math.Sqrt(T))
            d2 = d1 - v * Math.Sqrt(T)
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                sOptions_ForeignEquityOptionInDomesticCurrency = FX * S * Math.Exp(-b * T) * sCDF_StandardNormal(d1) - X * Math.Exp(-Rd * T) * sCDF_StandardNormal(d2)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                ' Put payoff by the symmetric formula with -d1 and -d2, not by parity.
                sOptions_ForeignEquityOptionInDomesticCurrency = X * Math.Exp(-Rd * T) * sCDF_StandardNormal(-d2) - FX * S * Math.Exp(-b * T) * sCDF_StandardNormal(-d1)
            End If

        End Function

        Public Shared Function sOptions_Quanto(ByVal CallOrPut As String, ByVal FixedExchangeRate As Double, ByVal AssetPrice As Double, _
                                               ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal DomesticRiskFreeRate As Double, _
                                               ByVal ForeignRiskFreeRate As Double, ByVal DividendYield As Double, ByVal VolatilityStock As Double, _
                                               ByVal VolatilityCurrency As Double, ByVal Correlation As Double) As Double

            Dim FX As Double
            Dim S As Double
            Dim X As Double
            Dim T As Double
            Dim Rd As Double
            Dim Rf As Double
            Dim b As Double
            Dim vS As Double
            Dim vFX As Double
            Dim p As Double
            Dim d1 As Double
            Dim d2 As Double

            sOptions_Quanto = 0

            FX = FixedExchangeRate
            S = AssetPrice
            X = StrikePrice
            T = TimeToMaturity
            Rd = DomesticRiskFreeRate
            Rf = ForeignRiskFreeRate
            b = DividendYield
            vS = VolatilityStock
            vFX = VolatilityCurrency
            p = Correlation

            ' The stock's drift is lowered by the correlation term p*vS*vFX. Only the stock
            ' volatility enters d1 and d2, because the conversion rate is fixed.
            d1 = (Math.Log(S / X) + (Rf - b - p * vS * vFX + vS ^ 2 / 2) * T) / (vS * Math.Sqrt(T))
            d2 = d1 - vS * Math.Sqrt(T)

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' The foreign-currency payoff is converted at FixedExchangeRate and discounted at
                ' Rd. The stock leg's exp((Rf - Rd - b - p*vS*vFX)*T) combines the adjusted drift
                ' with domestic discounting.
                sOptions_Quanto = FX * (S * Math.Exp((Rf - Rd - b - p * vS * vFX) * T) * sCDF_StandardNormal(d1) - X * Math.Exp(-Rd * T) * sCDF_StandardNormal(d2))
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                sOptions_Quanto = FX * (X * Math.Exp(-Rd * T) * sCDF_StandardNormal(-d2) - S * Math.Exp((Rf - Rd - b - p * vS * vFX) * T) * sCDF_StandardNormal(-d1))
            End If
        End Function

        Public Shared Function sOptions_EquityLinkedFXO(ByVal CallOrPut As String, ByVal ExchangeRate As Double, ByVal AssetPrice As Double, _
                                                        ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, ByVal DomesticRiskFreeRate As Double, _
                                                        ByVal ForeignRiskFreeRate As Double, ByVal DividendYield As Double, ByVal VolatilityStock As Double, _
                                                        ByVal VolatilityCurrency As Double, ByVal Correlation As Double) As Double

            Dim FX As Double
            Dim S As Double
            Dim X As Double
            Dim T As Double
            Dim Rd As Double
            Dim Rf As Double
            Dim b As Double
            Dim vS As Double
            Dim vFX As Double
            Dim p As Double
            Dim d1 As Double
            Dim d2 As Double

            FX = ExchangeRate
            S = AssetPrice
            X = StrikePrice
            T = TimeToMaturity
            Rd = DomesticRiskFreeRate
            Rf = ForeignRiskFreeRate
            b = DividendYield
            vS = VolatilityStock
            vFX = VolatilityCurrency
            p = Correlation
            sOptions_EquityLinkedFXO = 0

            ' Here the option is on the exchange rate. d1 and d2 use ln(FX/X) and the currency
            ' volatility, with the drift raised by p*vS*vFX.
            d1 = (Math.Log(FX / X) + (Rd - Rf + p * vS * vFX + vFX ^ 2 / 2) * T) / (vFX * Math.Sqrt(T))
            d2 = d1 - vFX * Math.Sqrt(T)

            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                ' Both legs are scaled by the share price S. The spot leg is discounted by the
                ' dividend yield, and the strike leg by the same correlation-adjusted factor used
                ' in the quanto.
                sOptions_EquityLinkedFXO = FX * S * Math.Exp(-b * T) * sCDF_StandardNormal(d1) - X * S * Math.Exp((Rf - Rd - b - p * vS * vFX) * T) * sCDF_StandardNormal(d2)
            ElseIf UCase(CallOrPut).Substring(0, 1) = "P" Then
                sOptions_EquityLinkedFXO = X * S * Math.Exp((Rf - Rd - b - p * vS * vFX) * T) * sCDF_StandardNormal(-d2) - FX * S * Math.Exp(-b * T) * sCDF_StandardNormal(-d1)
            End If

        End Function

        Public Shared Function sOptions_TakeoverFXoption(ByVal ValueForeignFirm As Double, ByVal NumberOfCurrencyUnits As Double, ByVal ExchangeRate As Double, _
                                                         ByVal StrikePrice As Double, ByVal TimeToExpiration As Double, ByVal DomesticRiskFreeRate As Double, _
                                                         ByVal ForeignRiskFreeRate As Double, ByVal VolatilityStock As Double, ByVal VolatilityCurrency As Double, _
                                                         ByVal Correlation As Double) As Double

            Dim S As Double
            Dim X As Double
            Dim T As Double
            Dim Rd As Double
            Dim Rf As Double
            Dim vS As Double
            Dim vFX As Double
            Dim p As Double
            Dim y1 As Double
            Dim y2 As Double
            Dim QNt As Double
            Dim FX As Double

            ' There is no call/put argument: the value is always QNt times the difference of two
            ' bivariate normal terms, each with correlation -p. vS, vFX and T must be positive.
            sOptions_TakeoverFXoption = 0

            S = ValueForeignFirm
            QNt = NumberOfCurrencyUnits
            FX = ExchangeRate
            X = StrikePrice
            T = TimeToExpiration
            Rd = DomesticRiskFreeRate
            Rf = ForeignRiskFreeRate
            vS = VolatilityStock
            vFX = VolatilityCurrency
            p = Correlation

            'Components of Haug's Eq. 3-9
            y1 = (Math.Log(S / QNt) + (Rf - p * vFX * vS - vS ^ 2 / 2) * T) / (vS * Math.Sqrt(T))
            ' y1 standardises the log ratio of firm value to QNt using its correlation-adjusted
            ' drift. y2 standardises ln(FX/X) using the rate difference Rd - Rf.
            y2 = (Math.Log(FX / X) + (Rd - Rf - vFX ^ 2 / 2) * T) / (vFX * Math.Sqrt(T))

            'Haug's Eq. 3-12
            sOptions_TakeoverFXoption = QNt * (FX * Math.Exp(-Rf * T) * sCDF_BivariateStandardNormal(y2 + vFX * Math.Sqrt(T), -y1 - p * vFX * Math.Sqrt(T), -p) - X * Math.Exp(-Rd * T) * sCDF_BivariateStandardNormal(-y1, y2, -p))
        End Function

        Public Shared Function sOptions_Swaption(ByVal PayerOrReceiver As String, ByVal TenorOfSwapInYears As Double, ByVal CompoundingsPerYear As Double, _
                                                 ByVal UnderlyingSwapRate As Double, ByVal StrikePrice As Double, ByVal TimeToMaturity As Double, _
                                                 ByVal RiskFreeRate As Double, ByVal SwapRateVolatility As Double) As Double

            Dim F As Double
            Dim X As Double
            Dim T1 As Double
            Dim N As Double
            Dim M As Double
            Dim v As Double
            Dim Rd As Double
            Dim d1 As Double
            Dim d2 As Double
            Dim pROut As String

            F = UnderlyingSwapRate
            X = StrikePrice
            T1 = TimeToMaturity
            M = CompoundingsPerYear
            N = TenorOfSwapInYears
            Rd = RiskFreeRate
            v = SwapRateVolatility

            sOptions_Swaption = 0
            pROut = PayerOrReceiver

            ' Black's formula on the forward swap rate: there is no drift term, only the v^2/2
            ' variance adjustment.
            d1 = (Math.Log(F / X) + v ^ 2 / 2 * T1) / (v * Math.Sqrt(T1))
            d2 = d1 - v * Math.Sqrt(T1)
            If UCase(pROut).Substring(0, 1) = "P" Then
                ' Annuity factor from the swap rate, discounted to expiry. With F=0.05, M=2 and
                ' N=5, (1 - 1.025^-10)/0.05 ≈ (1 - 0.7812)/0.05 ≈ 4.376, before the exp(-Rd*T1)
                ' factor.
                sOptions_Swaption = ((1 - 1 / (1 + F / M) ^ (N * M)) / F * Math.Exp(-Rd * T1)) * (F * sCDF_StandardNormal(d1) - X * sCDF_StandardNormal(d2))
            ElseIf UCase(pROut).Substring(0, 1) = "R" Then
                ' A receiver uses the same annuity factor with the put payoff. Any first letter
                ' other than P or R leaves 0.
                sOptions_Swaption = ((1 - 1 / (1 + F / M) ^ (N * M)) / F * Math.Exp(-Rd * T1)) * (X * sCDF_StandardNormal(-d2) - F * sCDF_StandardNormal(-d1))
            End If

        End Function

        Public Shared Function sOptions_VasicekBondOption(ByVal CallOrPut As String, ByVal FaceValue As Double, ByVal StrikePrice As Double, ByVal TimeToBondMaturity As Double, _
                                                          ByVal TimeToOptionExpiration As Double, ByVal InterestRate As Double, ByVal MeanReversionLevel As Double, _
                                                          ByVal SpeedOfMeanReversion As Double, ByVal Volatility As Double) As Double

            Dim Notl As Double
            Dim X As Double
            Dim T As Double
            Dim t1 As Double
            Dim Kappa As Double
            Dim v As Double
            Dim W As Double
            Dim Theta As Double
            Dim P As Double
            Dim HT2 As Double
            Dim v2 As Double
            Dim d1 As Double

            Notl = FaceValue
            X = StrikePrice
            T = TimeToBondMaturity
            t1 = TimeToOptionExpiration
            W = InterestRate
            Theta = MeanReversionLevel
            Kappa = SpeedOfMeanReversion
            v = Volatility
            sOptions_VasicekBondOption = 0
            ' The strike is turned into a price per unit of face, so it can be compared with the
            ' unit-face bond prices below. For example, X=98 on Notl=100 gives 0.98. The result is
            ' scaled back up by Notl.
            X = X / Notl
            ' HT2 is the unit-face zero-coupon price to option expiry and P the price to bond
            ' maturity. Both start at time 0 from the current short rate W.
            HT2 = sOptions_VasicekBondPrice(0, t1, W, Theta, Kappa, v, 1)
            P = sOptions_VasicekBondPrice(0, T, W, Theta, Kappa, v, 1)
            ' v2 is the standard deviation term of the bond price seen from expiry. It is the
            ' short-rate standard deviation up to t1 times (1 - exp(-Kappa*(T - t1)))/Kappa. Kappa
            ' must be nonzero and T greater than t1.
            v2 = Math.Sqrt(v ^ 2 * (1 - Math.Exp(-2 * Kappa * t1)) / (2 * Kappa)) * (1 - Math.Exp(-Kappa * (T - t1))) / Kappa
            d1 = 1 / v2 * Math.Log(P / (HT2 * X)) + v2 / 2
            ' Only a leading C gives a call; every other value, not just P, is priced as a put.
            If UCase(CallOrPut).Substring(0, 1) = "C" Then
                sOptions_VasicekBondOption = Notl * (P * sCDF_StandardNormal(d1) - (X * HT2) * sCDF_StandardNormal(d1 - v2))
            Else    '"Put"
                sOptions_VasicekBondOption = Notl * ((X * HT2) * sCDF_StandardNormal(-d1 + v2) - P * sCDF_StandardNormal(-d1))
            End If

        End Function


        Private Shared Function sOptions_VasicekBondPrice(ByVal t1 As Double, ByVal T As Double, ByVal r As Double, _
                                                 ByVal theta As Double, ByVal kappa As Double, ByVal v As Double, ByVal FaceValue As Double) As Double

            Dim Q As Double
            Dim u As Double
            Dim D As Double

            sOptions_VasicekBondPrice = 0
            ' u is the duration factor over T - t1. With kappa=1 and T - t1 = 1, u = 1 - exp(-1) ≈
            ' 0.632. kappa must be nonzero.
            u = (1 - Math.Exp(-kappa * (T - t1))) / kappa
            ' Q holds the part of the zero-coupon price that does not depend on the short rate.
            ' Multiplying by exp(-u*r) below adds the rate dependence.
            Q = Math.Exp((u - T + t1) * (kappa ^ 2 * theta - v ^ 2 / 2) / (kappa ^ 2) - (v ^ 2 * u ^ 2 / (4 * kappa)))
            D = Q * Math.Exp(-u * r)
            sOptions_VasicekBondPrice = D

            ' Scales the unit-face price. The option pricer passes 1 here so it receives a pure
            ' discount factor.
            sOptions_VasicekBondPrice = sOptions_VasicekBondPrice * FaceValue
        End Function

        Public Shared Function sGetYahooCurrentQuote(ByVal symbols() As Object, ByVal field As String) As Object

            ' Marks the worksheet function volatile, so Excel recalculates it, and fetches the
            ' quotes again, on every recalculation.
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)

            ' One JSON token per symbol, in response order. They are copied into strings first so
            ' that the numeric conversion works on plain text.
            Dim CurrentQuotesString As Object = GetValueCurrentQuote(symbols, field)
            Dim n As Integer = UBound(CurrentQuotesString)
            Dim CurrentQuotesStr(n) As String
            Dim CurrentQuotes(n) As Double

            For i = 0 To n
                CurrentQuotesStr(i) = CurrentQuotesString(i)
            Next

            Try
                For i = 0 To n
                    ' Val reads the leading number of each string and gives 0 for text that has
                    ' none. If any conversion throws, the whole call returns the strings instead
                    ' of numbers.
                    CurrentQuotes(i) = Val(CurrentQuotesStr(i))
                Next
                Return CurrentQuotes

            Catch ex As Exception
                Return CurrentQuotesStr
            End Try

        End Function

        Private Shared Function GetValueCurrentQuote(ByVal symbols() As Object, ByVal field As String) As Object

            Dim QuotesString As String = HttpGetCurrentQuote(symbols, field)
            ' The response is parsed without a schema. The late-bound Item chain expects query,
            ' then results, then quote nesting, and throws if any level is missing.
            Dim json As Object = Newtonsoft.Json.JsonConvert.DeserializeObject(QuotesString)
            Dim quotes As Object = json.Item("query").Item("results").Item("quote")
            Dim n As Integer = quotes.count
            Dim CurrentQuoteResult As Newtonsoft.Json.Linq.JToken = Nothing
            Dim result(n - 1) As Object

            ' i starts at 1, so result(i - 1) fills the zero-based array. Each element is whatever
            ' TryGetValue placed in CurrentQuoteResult for that quote.
            For i = 1 To n
                Dim j As Object = quotes.Item(i - 1)
                j.TryGetValue(field, CurrentQuoteResult)
                result(i - 1) = CurrentQuoteResult
            Next
            Return result

        End Function

        Private Shared Function HttpGetCurrentQuote(ByVal symbols() As Object, ByVal field As String) As Object

            Dim SymbolsString As String
            Dim url1 As String = My.Settings.QuoteServiceUrl & "v1/public/yql?q=select%20*%20from%20yahoo.finance.quotes%20where%20symbol%20in%20("
            Dim url2 As String = ")&format=json&diagnostics=true&env=store%3A%2F%2Fdatatables.org%2Falltableswithkeys&callback="

            Dim StockerConnection As Object
            Dim FullUrl As String
            Dim request As Object
            Dim dataStream As IO.Stream
            Dim reader As Object
            Dim n As Integer

            ' n is the last index, not the count, so the loop below runs over every symbol.
            n = UBound(symbols)   'Number of elements in the array symbols

            'code to create string of stock symbol names, separated by commas, called URL in request in order to call Yahoo 
            SymbolsString = Nothing
            ' Each symbol is wrapped in URL-encoded double quotes and separated by an encoded
            ' comma. Symbols A and B become %22A%22%2C%22B%22 once the closing quote is added
            ' below.
            For i = 0 To n
                If i = 0 Then
                    SymbolsString = "%22" & symbols(0)
                Else
                    SymbolsString = SymbolsString & "%22" & "%2C" & "%22" & symbols(i)
                End If
            Next
            SymbolsString = SymbolsString & "%22"

            'code to create string of stock symbol names, separated by commas, named URL in request in order to call Yahoo 
            FullUrl = url1 & SymbolsString & url2

            'select a stocker website for stock quotes
            '*********now using Yahoo! Query Language "https://developer.yahoo.com/yql/"*****************
            StockerConnection = System.Net.WebRequest.Create(FullUrl)
            ' GetResponse blocks until the server answers and throws a WebException on an HTTP
            ' error status. The body is then read whole and trimmed before JSON parsing.
            request = StockerConnection.GetResponse()
            dataStream = request.GetResponseStream()
            reader = New IO.StreamReader(dataStream)
            HttpGetCurrentQuote = reader.ReadToEnd.Trim()
            ' Closing the response releases its stream and connection.
            request.Close()

        End Function

        Public Shared Function sGetYahooHistoricalQuotes(ByVal symbols() As Object, ByVal StartDate As Integer, ByVal EndDate As Integer, _
                                                         ByVal DayOrWeekOrMonth As String, Optional ByVal Fields As Object = sMissing) As Object

            Dim LastRowIndex As Integer = UBound(symbols)
            Dim output(,) As Object
            Dim QuoteArray1(,) As Object = Nothing
            Dim QuoteArray2(,) As Object = Nothing
            Dim QuoteArray3(,) As Object = Nothing
            Dim symbol2 As String
            Dim StartDateNormalized As New Integer
            Dim EndDateNormalized As New Integer
            ' A workbook using the 1904 date system numbers days 1462 lower than the 1900 system.
            ' Incoming serials are shifted up before fetching, and the returned dates are shifted
            ' back down.
            Dim is1904 As Boolean = sExcelOptions_IsDate1904()
            Dim dateDifference As Integer = 0

            If is1904 = True Then
                dateDifference = 1462
            End If

            StartDateNormalized = StartDate + dateDifference
            EndDateNormalized = EndDate + dateDifference

            ' The first symbol's rows seed the output, so at least one symbol is required.
            QuoteArray3 = ResultGetHistoricalPrice(symbols(0), StartDateNormalized, EndDateNormalized, DayOrWeekOrMonth, Fields)
            output = sMxGetRows(QuoteArray3, 1, sMissing)

            For i = 1 To LastRowIndex
                symbol2 = symbols(i)
                QuoteArray1 = ResultGetHistoricalPrice(symbol2, StartDateNormalized, EndDateNormalized, DayOrWeekOrMonth, Fields)
                QuoteArray2 = sMxGetRows(QuoteArray1, 1, sMissing)
                ' Each further symbol's rows are outer-joined onto the accumulated output with the
                ' "*" argument, in the order the symbols are given.
                output = sMxJoinOuter(output, QuoteArray2, "*")
            Next

            If is1904 = False Then
                Return output
            Else

                LastRowIndex = UBound(output)

                For i = 0 To LastRowIndex

                    Try
                        ' Column 0 holds the dates. A cell that cannot take the subtraction, such
                        ' as text, is left unchanged because the exception is swallowed.
                        output(i, 0) = output(i, 0) - dateDifference
                    Catch ex As Exception

                    End Try

                Next

                Return output
            End If
        End Function

        Private Shared Function ResultGetHistoricalPriceRaw(ByVal symbol As String) As Object

            Dim task As System.Threading.Tasks.Task(Of String) = GetHistoricalPriceRaw(symbol)
            ' Wait blocks the calling thread until the task finishes. A failure surfaces as an
            ' AggregateException thrown from Wait.
            task.Wait()
            Return task.Result

        End Function

        Private Shared Function ResultGetHistoricalPrice(ByVal symbol As String, ByVal StartDate As Integer, ByVal EndDate As Integer, ByVal DayOrWeekOrMonth As String, Optional ByVal Fields As Object = sMissing) As Object

            Dim task As System.Threading.Tasks.Task(Of Object(,)) = GetHistoricalPrice(symbol, StartDate, EndDate, DayOrWeekOrMonth, Fields)
            ' Blocks the calculation thread on the asynchronous fetch and returns its
            ' two-dimensional array. A failed task rethrows from here, wrapped in an
            ' AggregateException.
            task.Wait()
            Return task.Result

        End Function

        <DebuggerStepThrough> _
        Private Shared Function GetHistoricalPrice(ByVal symbol As String, ByVal StartDate As Integer, ByVal EndDate As Integer, ByVal DayOrWeekOrMonth As String, Optional ByVal Fields As Object = sMissing) As System.Threading.Tasks.Task(Of Object(,))

            ' Passes every argument through unchanged and returns the task without awaiting it.
            ' DebuggerStepThrough keeps the debugger from stopping inside this wrapper.
            Return GetAwaiter(symbol, StartDate, EndDate, DayOrWeekOrMonth, Fields)

        End Function

        <DebuggerStepThrough> _
        Private Shared Function GetHistoricalPriceRaw(ByVal symbol As String) As System.Threading.Tasks.Task(Of String)

            Return GetAwaiterRaw(symbol)

        End Function


        '********************************************************
        '#    DATA - CALENDARS                                  #
        '********************************************************

        Public Shared Function sCalendarNames() As Object

            Dim m_connection As SqlClient.SqlConnection = Nothing
            Dim m_adapter As SqlClient.SqlDataAdapter = Nothing
            Dim m_dataTable As DataTable = Nothing
            Dim m_dataSet As DataSet = Nothing

            Dim sqlS As String = Nothing   'SQL String
            Dim output_Object(,) As Object = Nothing
            Dim m_row As DataRow = Nothing

            Dim MaxSize As Integer = 0
            Dim MaxCol As Integer = 0
            Dim query As String
            Dim Action As String

            ' The connection string comes from application settings. The adapter receives that
            ' string together with the query, and Fill opens and closes its own connection.
            query = My.Settings.SAFEdbConnectionString
            Action = "Select * from CalendarNames"

            Try
                m_connection = New SqlClient.SqlConnection(query)

                m_dataSet = New DataSet

                m_adapter = New SqlClient.SqlDataAdapter(Action, query)
                m_adapter.Fill(m_dataSet, "CalendarNames")
                m_dataTable = m_dataSet.Tables("CalendarNames")
                ' MaxSize and MaxCol are last indexes. With no rows, MaxSize is -1 and the ReDim
                ' yields an array with no rows, which is returned as it is.
                MaxSize = m_dataTable.Rows.Count - 1
                MaxCol = m_dataTable.Columns.Count - 1
                ReDim output_Object(MaxSize, MaxCol)

                If m_dataTable.Rows.Count > 0 Then
                    For r As Integer = 0 To MaxSize
                        For c As Integer = 0 To MaxCol
                            m_row = m_dataTable.Rows(r)
                            ' Cells are copied as raw DataRow values, so database nulls arrive as
                            ' DBNull.
                            output_Object(r, c) = m_row(c)
                        Next
                    Next
                End If

            Catch exSql As Exception
            Finally
                m_connection.Close()
            End Try

            ' Because the Catch is empty, a failure returns whatever output_Object held at that
            ' moment: Nothing if it was never sized, or a partly filled array otherwise.
            Return output_Object
        End Function

    End Class '########################XllContainer ends.

End Class
