Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


        '=================================================================================
        'Actuarial Accounting Methods
        '=================================================================================

        '---------------------------------------------------------------------------------
        'ActuarialBenefitsLiabilityMultipleDecrement
        'Retorna a Matriz do Valor Atual dos Pagamentos (VAP) de uma Apólice de Seguros
        'Múltiplos Decrementos
        '---------------------------------------------------------------------------------
        Public Shared Function sActuarialBenefitsLiabilityMultipleDecrement(cR As Double, c As Double, cSS As Double, cExpen As Double, Salary As Double, x As Integer, xR As Integer, g As Object, gR As Object, TableBecomDisab As Object, TableNL As Object, TableDisab As Object, valueSS As Double, gSS As Object, isval As Boolean, Forward As Object, TableDep As Object, Inflation As Double, PercSalNestEgg As Double, Optional xwedding As Object = sMissing, Optional xchildlimit As Object = sMissing, Optional xpartner As Object = sMissing, Optional xchild1 As Object = sMissing, Optional xchild2 As Object = sMissing, Optional xchild3 As Object = sMissing, Optional xchild4 As Object = sMissing, Optional xchild5 As Object = sMissing, Optional cExtra As Object = sMissing, Optional Conv As Object = sMissing, Optional ConvD As Object = sMissing)

            Dim i As Integer
            Dim g2, gSS2 As Object
            Dim cExtra2 As Object
            Dim TDep As Object

            Dim CumDisabLiab As Double
            Dim CumAgeLiab As Double
            Dim AgeLiab As Double

            TDep = TableDep

            CumDisabLiab = 0
            CumAgeLiab = 0
            g2 = g
            gSS2 = gSS
            cExtra2 = cExtra

            Dim xValueSS As Double
            xValueSS = valueSS

            Dim tBecomDisab As Object
            tBecomDisab = TableBecomDisab

            Dim tNL As Object
            tNL = TableNL

            Dim tDisab As Object
            tDisab = TableDisab

            Dim xInflation As Double
            xInflation = Inflation

            Dim cFutReceita As Double
            Dim cFutEncargos As Double
            Dim cFutSS As Double
            Dim cFutDespesas As Double

            cFutReceita = cR
            cFutEncargos = c
            cFutSS = cSS
            cFutDespesas = cExpen

            Dim sdArray1(,) As Double

            ' One slot wider than the age range: slot 0 keeps the total and slots 1 to
            ' globalLastAgeIndex+1 hold the per-age values.
            ReDim sdArray1(0, SAFEActuarialGlobals.globalLastAgeIndex + 1)

            ' All arguments, including omitted optionals still holding sMissing, are passed
            ' through unchanged.
            Dim rFira As Object = sActuarialCashFlowsMultipleDecrement(cFutReceita, cFutEncargos, cFutSS, cFutDespesas, Salary, x, xR, g2, gR, tBecomDisab, tNL, tDisab, xValueSS, gSS2, isval, Forward, TDep, xInflation, PercSalNestEgg, xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3, xchild4, xchild5, cExtra2, Conv, ConvD)

            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex

                ' Total over every age row of columns 11 and 12. AgeLiab starts at the Double
                ' default of zero. The cash-flow matrix must have at least globalLastAgeIndex+1
                ' rows and 13 columns.
                AgeLiab = AgeLiab + rFira(i, 11) + rFira(i, 12)

            Next i

            sdArray1(0, 0) = AgeLiab

            For i = 1 To SAFEActuarialGlobals.globalLastAgeIndex + 1 'last age index (ref. math model documentation)

                ' Slot i holds the flow of age row i-1: column 0 plus column 12 divided by column
                ' 10. The same expression appears in the cash-flow and liability vector functions,
                ' and all of them must change together.
                sdArray1(0, i) = rFira(i - 1, 0) + ((rFira(i - 1, 12)) * (1 / rFira(i - 1, 10)))

            Next

            sActuarialBenefitsLiabilityMultipleDecrement = sdArray1

        End Function

        '---------------------------------------------------------------------------------
        'ActuarialEndSalaryAssuranceLiability
        'Retorna o Valor Atual do Pagamento (VAP) de uma Apólice de Seguro Temporário de
        'Salário em Caso de Sobrevivência calculado no final do ano.
        'Este método é inicialmente utilizado para testar a viabilidade do cálculo de
        'benefícios actuariais de caráter dois dos principais eventos da aposentadoria.
        '---------------------------------------------------------------------------------
        Public Shared Function sActuarialEndSalaryAssuranceLiability(Salary As Double, x As Integer, xRetirement As Integer, SalaryGrowthUntilRetirement As Object, SalaryGrowthAfterRetirement As Object, TableChanceOfBecomingDisabled As Object, TableNormalLife As Object, TableDisabledLife As Object, ForwardInterestRates As Object, valueSS As Object, gSS As Object, Inflation As Double, PercentageOfSalaryNestEgg As Double, Optional npxd As Object = sMissing, Optional Conv As Object = sMissing)
            Dim CumLiabilityTYear As Double
            Dim xRetire As Integer = xRetirement
            Dim vSalaryGrowthUntilRetirement As Object = SalaryGrowthUntilRetirement
            Dim vSalaryGrowthAfterRetirement As Object = SalaryGrowthAfterRetirement

            Dim vTableChanceOfBecomingDisabled As Object = TableChanceOfBecomingDisabled 'Probabilidades de se tornar inválido por idade
            Dim vTableNormalLife As Object = TableNormalLife 'Probabilidades de vida normal
            Dim vTableDisabledLife As Object = TableDisabledLife 'Probabilidades de vida para inválidos

            Dim vInflation As Double = Inflation
            Dim vForwardInterestRates As Object = ForwardInterestRates
            Dim vValueSS As Object = valueSS 'valor de aposentadoria total programados oficial pelo INSS ou outro orgão
            Dim vgSS As Object = gSS 'taxa de crescimento de aposentadoria programados oficial pelo INSS ou outro orgão

            'Zero the cumulative liabilities for age
            Dim i As Integer
            CumLiabilityTYear = 0

            Dim aEndSalaryAssuranceCashFlows As Object = sActuarialEndSalaryAssuranceCashFlows(Salary, x, xRetire, vSalaryGrowthUntilRetirement, vSalaryGrowthAfterRetirement, vTableChanceOfBecomingDisabled, vTableNormalLife, vTableDisabledLife, vForwardInterestRates, vValueSS, vgSS, vInflation, PercentageOfSalaryNestEgg, npxd, Conv)

            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex

                ' Only column 1 of each age row is summed, for rows 0 to globalLastAgeIndex. The
                ' result is a single number, not a row like the multiple-decrement version
                ' returns.
                CumLiabilityTYear = CumLiabilityTYear + aEndSalaryAssuranceCashFlows(i, 1)

            Next i

            sActuarialEndSalaryAssuranceLiability = CumLiabilityTYear

        End Function

        '---------------------------------------------------------------------------------
        'ActuarialRANDBenefitsLiability
        'Retorna a Matriz do Valor Atual dos Pagamentos (VAP) de uma Apólice de Seguros
        'Múltiplos Decrementos
        '---------------------------------------------------------------------------------
        Public Shared Function sActuarialRANDBenefitsLiability(cR As Double, c As Double, cSS As Double, cExpen As Double, Salary As Double, x As Integer, xR As Integer, g As Object, gR As Object, TableBecomDisab As Object, TableNL As Object, TableDisab As Object, valueSS As Double, gSS As Object, isval As Boolean, Forward As Object, TableDep As Object, Inflation As Double, PercSalNestEgg As Double, Optional xwedding As Object = sMissing, Optional xchildlimit As Object = sMissing, Optional xpartner As Object = sMissing, Optional xchild1 As Object = sMissing, Optional xchild2 As Object = sMissing, Optional xchild3 As Object = sMissing, Optional xchild4 As Object = sMissing, Optional xchild5 As Object = sMissing, Optional cExtra As Object = sMissing, Optional Conv As Object = sMissing, Optional ConvD As Object = sMissing)
            ' Marked volatile so Excel recomputes this on every recalculation, not only when
            ' arguments change. The otherwise identical multiple-decrement version above is not
            ' marked this way.
            Call _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)

            Dim i As Integer
            Dim g2, gSS2 As Object
            Dim cExtra2 As Object
            Dim TDep As Object

            Dim CumDisabLiab As Double
            Dim CumAgeLiab As Double
            Dim AgeLiab As Double

            TDep = TableDep

            CumDisabLiab = 0
            CumAgeLiab = 0
            g2 = g
            gSS2 = gSS
            cExtra2 = cExtra

            Dim xValueSS As Double
            xValueSS = valueSS

            Dim tBecomDisab As Object
            tBecomDisab = TableBecomDisab

            Dim tNL As Object
            tNL = TableNL

            Dim tDisab As Object
            tDisab = TableDisab

            Dim xInflation As Double
            xInflation = Inflation

            Dim cFutReceita As Double
            Dim cFutEncargos As Double
            Dim cFutSS As Double
            Dim cFutDespesas As Double

            cFutReceita = cR
            cFutEncargos = c
            cFutSS = cSS
            cFutDespesas = cExpen

            Dim sdArray1(,) As Double

            ReDim sdArray1(0, SAFEActuarialGlobals.globalLastAgeIndex + 1)

            ' Same layout and arithmetic as sActuarialBenefitsLiabilityMultipleDecrement; only the
            ' cash-flow source differs.
            Dim rFira As Object = sActuarialRANDCashFlows(cFutReceita, cFutEncargos, cFutSS, cFutDespesas, Salary, x, xR, g2, gR, tBecomDisab, tNL, tDisab, xValueSS, gSS2, isval, Forward, TDep, xInflation, PercSalNestEgg, xwedding, xchildlimit, xpartner, xchild1, xchild2, xchild3, xchild4, xchild5, cExtra2, Conv, ConvD)

            For i = 0 To SAFEActuarialGlobals.globalLastAgeIndex

                AgeLiab = AgeLiab + rFira(i, 11) + rFira(i, 12)

            Next i

            sdArray1(0, 0) = AgeLiab

            For i = 1 To SAFEActuarialGlobals.globalLastAgeIndex + 1 'last age index (ref. math model documentation)

                sdArray1(0, i) = rFira(i - 1, 0) + ((rFira(i - 1, 12)) * (1 / rFira(i - 1, 10)))

            Next

            sActuarialRANDBenefitsLiability = sdArray1

        End Function

        '---------------------------------------------------------------------------------
        'ActuarialCashFlowsVector
        'Retorna a Matriz do Fluxo de Caixa Esperado de uma Apólice de Seguros
        '---------------------------------------------------------------------------------
        Public Shared Function sActuarialCashFlowsVector(CashFlow)
            Dim j As Integer
            Dim CashFlow2 As Object
            CashFlow2 = CashFlow
            Dim sdArray1(,) As Object
            ReDim sdArray1(SAFEActuarialGlobals.globalLastAgeIndex, 0)

            For j = 0 To SAFEActuarialGlobals.globalLastAgeIndex

                ' Each row reduces to column 0 plus column 12 divided by column 10. The input
                ' needs globalLastAgeIndex+1 rows and at least 13 columns, and the output is a
                ' single column.
                sdArray1(j, 0) = CashFlow2(j, 0) + ((CashFlow2(j, 12)) * (1 / CashFlow2(j, 10)))

            Next j

            sActuarialCashFlowsVector = sdArray1
        End Function

        '---------------------------------------------------------------------------------
        'ActuarialBenefitsLiabilitiesVector
        'Retorna a Matriz do Valor Atual de Benefícios (VAB) de uma Apólice de Seguros
        '---------------------------------------------------------------------------------
        Public Shared Function sActuarialBenefitsLiabilitiesVector(CashFlow)
            Dim j, k As Integer
            Dim CashFlow2 As Object
            Dim sdArray1(,) As Object
            Dim sdArray2(,) As Object
            Dim sdArray3(,) As Object
            Dim sdArray4(,) As Object
            Dim sdArray5(,) As Object

            CashFlow2 = CashFlow
            ReDim sdArray1(SAFEActuarialGlobals.globalLastAgeIndex, 0)
            ReDim sdArray2(SAFEActuarialGlobals.globalLastAgeIndex, 0)
            ReDim sdArray3(SAFEActuarialGlobals.globalLastAgeIndex, 0)
            ReDim sdArray4(SAFEActuarialGlobals.globalLastAgeIndex, 0)
            ReDim sdArray5(SAFEActuarialGlobals.globalLastAgeIndex, 0)

            For j = 0 To SAFEActuarialGlobals.globalLastAgeIndex

                ' Same per-age flow as sActuarialCashFlowsVector. A zero in column 10 gives an
                ' infinite or NaN entry rather than an error.
                sdArray1(j, 0) = CashFlow2(j, 0) + ((CashFlow2(j, 12)) * (1 / CashFlow2(j, 10)))
                sdArray2(j, 0) = CashFlow2(j, 10)
                sdArray4(j, 0) = 1 / sdArray2(j, 0)

            Next j

            ' Entry 0 weights every age's flow by its own column-10 value, with no rebasing.
            sdArray3(0, 0) = sMxSumElements(sMxElemMult(sdArray1, sdArray2))

            ' Entry j sums only flows from age j on. Row j-1 of sdArray1 is zeroed on each pass
            ' and stays zero, and each remaining flow is weighted by column 10 at its age divided
            ' by column 10 at age j-1. Example: flows 10, 20, 30 with column 10 at 1, 0.9, 0.8
            ' give 52, 42 and about 26.7.
            For j = 1 To SAFEActuarialGlobals.globalLastAgeIndex

                sdArray1(j - 1, 0) = 0

                For k = 1 To SAFEActuarialGlobals.globalLastAgeIndex

                    sdArray5(k, 0) = sdArray4(j - 1, 0) * sdArray2(k, 0)

                Next k

                sdArray3(j, 0) = sMxSumElements(sMxElemMult(sdArray1, sdArray5))

            Next j

            sActuarialBenefitsLiabilitiesVector = sdArray3
        End Function

        '=================================================================================
        'Financial Mathematics Utility Methods
        '=================================================================================

        '---------------------------------------------------------------------------------
        'RAND_GeometricBrownianMotionProcess
        'Returns the last price projected of a random process of a given price of some
        '     financial asset,the Geometric Brownian Motion Process, denoted by Z(t).
        'precos: Vector (or matrix for multivariate process) of price level of a financial asset.
        'dt: length of the interval of time between prices, in years.
        ''Drift: drift rate of the stochastic differential equation of the random process.
        ''Volatility: instantateneous volatility of the of the stochastic differential equation of the random process.
        '---------------------------------------------------------------------------------
        Public Shared Function sRAND_GeometricBrownianMotionProcess(LastPrice As Double, Drift As Double, Volatility As Double, dt As Double)
            Dim Dr As Double
            Dim Vol As Double
            Dim DeltaT As Double
            Dim sd As Double

            ' Volatile so every recalculation takes a new draw. Without it, a cell would keep its
            ' first draw until an input changed.
            Call _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)

            Dr = Drift
            Vol = Volatility
            DeltaT = dt
            ' One standard normal draw per call, with sMissing passed as for an omitted argument.
            sd = sRAND_StandardNormal(sMissing)

            ' Exact log-normal step. The -Vol^2/2 term keeps the expected price at
            ' LastPrice*Exp(Drift*dt). Example: Drift 0.1, Vol 0.2, dt 1 and a zero draw multiply
            ' the price by Exp(0.08), about 1.083.
            sRAND_GeometricBrownianMotionProcess = LastPrice * Math.Exp((Dr - (0.5 * (Vol ^ 2))) * DeltaT + (Vol * (DeltaT ^ 0.5) * sd))

        End Function

        '---------------------------------------------------------------------------------
        'FIT_GeometricBrownianMotionProcess
        'Returns the estimation of drift rate and instantaneous volatility of the
        'stochastic differential equation which models the geometric Bronian motion process,
        'denoted by Z(t), given the observed empirical values of a financial asset.
        'PricesList: Vector of historical level of prices of a financial asset.
        '---------------------------------------------------------------------------------
        Public Shared Function sFIT_GeometricBrownianMotionProcess(PriceSeries() As Object)
            Dim i As Integer
            Dim V As Object
            Dim vReturnStdDev As Double
            Dim vReturnMean As Double
            Dim sdArrayReturn() As Double
            Dim sdArrayResult(,) As Object

            'verify the size of the series of prices
            V = PriceSeries

            'Size the returns series
            ReDim sdArrayReturn(UBound(V) - 1)

            'populate teh returns series
            For i = 1 To UBound(V)

                ' Log returns need strictly positive prices. n prices give n-1 returns, so at
                ' least two prices are needed.
                sdArrayReturn(i - 1) = Math.Log(V(i) / V(i - 1))

            Next i

            'Calculate the mean and volatility
            vReturnStdDev = Extreme.Statistics.Stats.StandardDeviation(sdArrayReturn)
            ' Adds Vol^2/2 back to the mean log return so the drift matches the form
            ' sRAND_GeometricBrownianMotionProcess takes. No dt is taken, so both figures are per
            ' observation interval.
            vReturnMean = Extreme.Statistics.Stats.Mean(sdArrayReturn) + (0.5 * vReturnStdDev ^ 2)

            'size the results matrix, first column is drift
            ReDim sdArrayResult(0, 2)
            'second colum is volatility
            sdArrayResult(0, 0) = vReturnMean
            sdArrayResult(0, 1) = vReturnStdDev

            sFIT_GeometricBrownianMotionProcess = sdArrayResult

        End Function

        '---------------------------------------------------------------------------------
        'RAND_ArithmeticMeanReversionProcess
        'Returns the last projected price of a discrete random process of a given price of some
        'financial asset, the Arithmetic Mean Reversion random process,denoted by Z(t).
        'precos: Vector (or matrix for multivariate process) of price level of a financial asset.
        'dt: length of the interval of time between prices, in total number of years.
        'LongRunAverage: theoretical log return mean-reversion level of the the stochastic differential equation of the random process.
        'MeanReversionRate:  mean-reversion rate.
        'Volatility: instantateneous volatility of the of the stochastic differential equation of the random process.
        '---------------------------------------------------------------------------------
        Public Shared Function sRAND_ArithmeticMeanReversionProcess(LastPrice As Double, LongRunAverage As Double, MeanReversionRate As Double, Volatility As Double, dt As Double)
            Dim Theta As Double
            Dim mu As Double
            Dim Stdr As Double

            Call _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)

            Theta = MeanReversionRate
            mu = LongRunAverage
            ' Volatility is scaled to the step length by the square root of dt.
            Stdr = Volatility * dt ^ 0.5

            ' Algebraically this is mu + (LastPrice - mu)*Exp(-Theta*dt) plus noise, so the gap to
            ' mu shrinks by that factor each step. Example: LastPrice 120, mu 100, Theta 0.5, dt 1
            ' and a zero draw give about 112.1.
            sRAND_ArithmeticMeanReversionProcess = LastPrice + mu * (1 - Math.Exp(-Theta * dt)) + (Math.Exp(-Theta * dt) - 1) * LastPrice + Stdr * sRAND_StandardNormal(sMissing)

        End Function

        '---------------------------------------------------------------------------------
        'FIT_ArithmeticMeanReversionProcess
        'Returns the estimation of mean-reversion level and rate and return volatility of
        'the stochastic differential equation which models the arithmetic mean-reversion process,
        'denoted by Z(t), given the observed empirical values of a financial asset.
        'PricesList: Vector of historical level of prices of a financial asset.
        '---------------------------------------------------------------------------------
        Public Shared Function sFIT_ArithmeticMeanReversionProcess(PriceSeries() As Object)
            Dim i As Integer
            Dim V As Object
            Dim vReturnHistoric() As Object
            Dim vBetas As Object
            Dim vAlpha As Double
            Dim vBeta As Double
            Dim vSigma As Double
            Dim vTheta As Double
            Dim vMu As Double
            Dim vStandardReturnError As Double
            Dim sdArrayResult(,) As Object

            'verify the size of the series of prices
            V = PriceSeries

            'Size the returns series
            ReDim vReturnHistoric(UBound(V) - 1)

            'populate the returns series
            For i = 1 To UBound(V)

                ' Plain differences, not logs, so zero or negative prices do not fail here as they
                ' would in the geometric fit.
                vReturnHistoric(i - 1) = V(i) - V(i - 1)

            Next i

            'populate the betas
            ReDim vBetas((UBound(vReturnHistoric)))
            ' Regressors are the prices at the start of each step, V(0) to V(n-2), so each
            ' difference pairs with the level it started from and both arrays have n-1 entries.
            For i = 0 To UBound(V) - 1

                vBetas(i) = V(i)

            Next

            'Calculate the linear regression: Y = A + BX (r = Y without irregularity)
            Dim Params As Object = _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Linest, vReturnHistoric, vBetas, True, True)

            ' For one regressor, LINEST with stats returns slope and intercept in row 0 and the
            ' standard error of the y estimate in row 2, column 1. These indices depend on that
            ' layout.
            vAlpha = Params(0, 1) 'Alpha: estimated mu tilde
            vBeta = Params(0, 0)  'Beta: - Theta * dt
            vSigma = Params(2, 1) 'sigma: Stdr

            ' Column 0 gets -A/B, the price at which the fitted expected change A + B*P is zero.
            ' Column 1 gets -ln(1+B). Example: A = 5 and B = -0.05 give 100 and about 0.0513. B =
            ' 0 makes the first value infinite, and B at or below -1 makes the second non-finite.
            vTheta = -vAlpha / vBeta
            vMu = -Math.Log(1 + vBeta)
            vStandardReturnError = vSigma

            ReDim sdArrayResult(0, 2) 'drift, volatility
            sdArrayResult(0, 0) = vTheta
            sdArrayResult(0, 1) = vMu
            ' Column 2 is the regression's standard error of y, per observation step, with no dt
            ' scaling.
            sdArrayResult(0, 2) = vStandardReturnError

            sFIT_ArithmeticMeanReversionProcess = sdArrayResult

        End Function

        '---------------------------------------------------------------------------------
        'RAND_GeometricMeanReversionProcess
        'Returns the last projected price of a discrete random process of a given price of some
        'financial asset, the Geometric Mean Reversion random process,denoted by Z(t).
        'precos: Vector (or matrix for multivariate process) of price level of a financial asset.
        'dt: length of the interval of time between prices, in total number of years.
        'LongRunAverage: theoretical log return mean-reversion level of the the stochastic differential equation of the random process.
        'MeanReversionRate:  mean-reversion rate.
        'ReturnsStandardDeviation: instantateneous volatility of the of the stochastic differential equation of the random process.
        'ErrorStandardDeviation: standard error of the projection model.
        '---------------------------------------------------------------------------------
        Public Shared Function sRAND_GeometricMeanReversionProcess(LastPrice As Double, LongRunAverage As Double, MeanReversionRate As Double, ReturnsStandardDeviation As Double, dt As Double, ErrorStandardDeviation As Double)
            Dim Theta As Double
            Dim mu As Double
            Dim Stdr As Double
            Dim Stdj As Double
            Dim Salto As Double

            Call _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)

            Theta = MeanReversionRate
            mu = LongRunAverage
            ' Both deviations are scaled to the step length by the square root of dt.
            Stdr = ReturnsStandardDeviation * dt ^ 0.5
            Stdj = ErrorStandardDeviation * dt ^ 0.5
            Salto = sRAND_StandardNormal(sMissing) * Stdj

            ' Needs mu > 0 and mu <> 1, since Log(mu) is a divisor, and LastPrice > 0. The rate is
            ' scaled by mu/Log(mu); for example, mu = 100 gives about 21.7 times Theta. Stdr only
            ' enters the drift correction, so the random part of the step is Salto alone.
            sRAND_GeometricMeanReversionProcess = Math.Exp((Math.Log(mu) - ((Stdr ^ 2 / 2) / (Theta * (mu / Math.Log(mu))))) * (1 - Math.Exp(-Theta * (mu / Math.Log(mu)) * dt)) + (Math.Log(LastPrice) * Math.Exp(-Theta * (mu / Math.Log(mu)) * dt)) + Salto)

        End Function

    End Class

End Class
