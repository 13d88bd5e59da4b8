Imports Extreme.Mathematics

Partial Module SAFEExtreme

    ''' <summary>
    ''' Chi-square negative log-likelihood from the closed-form log-density,
    ''' -Σ[(k/2 - 1)·ln x - x/2 - (k/2)·ln 2 - lnΓ(k/2)]. The second attempt of xFIT_ChiSquare
    ''' maximises its negative, so a non-positive k or observation scores Single.MaxValue.
    ''' </summary>
    Function xLOGLIK_ChiSquare2(data As Vector, parameters As Double) As Double
        If parameters <= 0 Then Return Single.MaxValue
        Dim k As Double = parameters / 2, c As Double = k * Math.Log(2) + Special.LogGamma(k)
        Dim sum As Double = 0
        For i = 0 To data.Length - 1
            If data(i) <= 0 Then Return Single.MaxValue
            sum -= (k - 1) * Math.Log(data(i)) - data(i) / 2 - c
        Next
        Return sum
    End Function

    ''' <summary>
    ''' Sum of squared differences between the instrument prices and the prices on the Nelson-Siegel
    ''' curve with parameters x = (beta0, beta1, beta2, tau).
    ''' </summary>
    Function xInterestRatesNelsonSiegel_NLS_OBJECTIVE_FUNCTION(x As Vector, InstrumentPrices As Double(), InstrumentCashFlows As Double(,), TimeCashFlows As Double(,)) As Double
        Dim ModelPrices As Double() = XLLModule1.XLLContainer.sInterestRatesNelsonSiegel_PRICES(InstrumentCashFlows, TimeCashFlows, x(0), x(1), x(2), x(3))
        Return xSumOfSquaredDifferences(InstrumentPrices, ModelPrices)
    End Function

    ''' <summary>
    ''' Same for the Svensson curve, x = (beta0, beta1, beta2, beta3, tau1, tau2).
    ''' </summary>
    Function xInterestRatesSvensson_NLS_OBJECTIVE_FUNCTION(x As Vector, InstrumentPrices As Double(), InstrumentCashFlows As Double(,), TimeCashFlows As Double(,)) As Double
        Dim ModelPrices As Double() = XLLModule1.XLLContainer.sInterestRatesSvensson_PRICES(InstrumentCashFlows, TimeCashFlows, x(0), x(1), x(2), x(3), x(4), x(5))
        Return xSumOfSquaredDifferences(InstrumentPrices, ModelPrices)
    End Function

    Private Function xSumOfSquaredDifferences(a As Double(), b As Double()) As Double
        Dim sum As Double = 0
        For i = 0 To UBound(a)
            sum += (a(i) - b(i)) ^ 2
        Next
        Return sum
    End Function

End Module
