' Exposes Excel worksheet functions for asset pricing and loan or bond schedules, each returning
' either a value, a labelled 2-D array for Excel to spill, or an Excel #VALUE! error. The two FIT
' functions turn return series into excess or component form and hand each asset column to Excel's
' LINEST through _Module.CallWorksheetFunction, then arrange the coefficients under asset and
' index names. The two ExpectedReturn functions apply the fitted betas to expected returns.
' sAmortizationSchedule converts an annual rate to a per-period rate and fills parallel per-period
' arrays according to a scheme picked by its first three letters. It returns them as a five-column
' table under a header row.
Imports AddinExpress.MSO
Imports System.Math


Partial Public Class XLLModule1
Inherits ADXXLLModule

Partial Friend Class XLLContainer


''''  Macro functions

    Public Shared Function sCAPM_FIT(RiskFreeRate As Double, MarketPortfolioReturns() As Object, AssetReturns(,) As Object,
                                     AssetNames() As Object) As Object
    ' Returns the Beta of assets following Capital Asset Pricing Model regression
        Dim MarketPorfolioBase As Integer, AssetBase As Integer, AssetIndex As Integer
        ' UBound gives the last index, not the count, and every loop below runs from 0 to it, so
        ' the arrays are taken as zero-based; 60 observations give 59.
        MarketPorfolioBase = UBound(MarketPortfolioReturns)
        AssetBase = UBound(AssetNames)
        ' The rows of AssetReturns must match the market observations and its columns must match
        ' AssetNames; any mismatch returns #VALUE! before any arithmetic.
        If UBound(AssetReturns, 1) <> MarketPorfolioBase Then
            Return ADXExcelError.xlErrorValue
        Else
            If UBound(AssetReturns, 2) <> AssetBase Then
                Return ADXExcelError.xlErrorValue
            Else
                Dim Betas(), Data(,), BetasData(,) As Object
                Dim ObservationRow, AssetColumn As Integer
                ' Excess returns are written into the caller's MarketPortfolioReturns array, once
                ' before the asset loop, because every LINEST call below reuses it as the x
                ' series; a return of 0.05 with a risk-free rate of 0.01 becomes 0.04.
                For ObservationRow = 0 To MarketPorfolioBase
                    MarketPortfolioReturns(ObservationRow) = MarketPortfolioReturns(ObservationRow) - RiskFreeRate
                Next
                ' Betas is a reused y buffer holding one asset's excess returns at a time; it
                ' never holds betas itself.
                ReDim Betas(MarketPorfolioBase)
                ' Data has one header row plus one row per asset, with names in column 0 and
                ' slopes in column 1.
                ReDim Data(AssetBase + 1, 1)
                For AssetColumn = 0 To AssetBase
                    For ObservationRow = 0 To MarketPorfolioBase
                        Betas(ObservationRow) = AssetReturns(ObservationRow, AssetColumn) - RiskFreeRate
                    Next
                    ' With const False, LINEST fits a line through the origin, and with stats True
                    ' it returns the statistics block; element (0,0) is the slope on market excess
                    ' return, the CAPM beta.
                    BetasData = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.XlFunction_LinEst, Betas, MarketPortfolioReturns, False, True)
                    Data(AssetColumn + 1, 1) = BetasData(0, 0)
                Next
                For AssetIndex = 0 To AssetBase
                    Data(AssetIndex + 1, 0) = AssetNames(AssetIndex)
                Next
                Data(0, 0) = "Asset"
                Data(0, 1) = "Beta"
                Return (Data)
            End If
        End If
    End Function

    Public Shared Function sCAPM_ExpectedReturn(RiskFreeRate As Double, ExpectedMarketPorfolioReturn As Double,
                                                AssetBeta As Object) As Object
    ' Returns the Expected Return of an asset by the Capital Asset Pricing Model (CAPM)
        Dim ExpectedReturn As Double

        ' AssetBeta is an Object, so the product is late-bound; with a risk-free rate of 0.02, a
        ' market return of 0.08 and a beta of 1.5, the result is 0.02 + 1.5 * 0.06 = 0.11.
        ExpectedReturn = RiskFreeRate + AssetBeta * (ExpectedMarketPorfolioReturn - RiskFreeRate)
        Return ExpectedReturn
    End Function

    Public Shared Function sAPT_FIT(ExplanatoryIndexReturns(,) As Object, ExplanatoryIndexNames() As Object,
                                  AssetReturns(,) As Object, AssetNames() As Object, PercentualExplained As Double) As Object
    ' Perform Asset Pricing Theory of Ross (1976) Multivariate Regression returning the assets betas, excluding
    ' the risk free rate
        Dim ExplanatorySet(,), Matrixes, DiagonalMatrix(,), BetaMatrix(,), FirstStageMatrix(,), XVariablesData(,), MultivariateMatrix(,) As Object
        Dim ExplanatorySamples, AssetsBase, ExplanatoryBase, ExplanatoryIndex, Component, ValidComponent As Integer
        Dim TestingValue As Double
        ' UBound without a dimension reads the first dimension, so samples are rows and indices
        ' are columns of ExplanatoryIndexReturns.
        ExplanatorySamples = UBound(ExplanatoryIndexReturns)
        AssetsBase = UBound(AssetNames)
        ExplanatoryBase = UBound(ExplanatoryIndexNames)
        ' Assets must share the sample count of the indices, and both column counts must match
        ' their name lists, or #VALUE! is returned.
        If UBound(AssetReturns) <> ExplanatorySamples Then
            Return ADXExcelError.xlErrorValue
        Else
            If UBound(AssetReturns, 2) <> AssetsBase Then
                Return ADXExcelError.xlErrorValue
            Else
                If UBound(ExplanatoryIndexReturns, 2) <> ExplanatoryBase Then
                    Return ADXExcelError.xlErrorValue
                Else
                    ' sMissing fills the optional arguments; the code then reads column 1 of the
                    ' decomposition result as eigenvalues and the columns from 3 onward as the
                    ' component loadings.
                    Matrixes = sMxCovariance(ExplanatoryIndexReturns, sMissing)
                    ExplanatorySet = sMxDecompositionEigen(Matrixes, sMissing)
                    Dim Eigen(), Div(), CumulativeDiv() As Double, TotalEigen As Double
                    ReDim Eigen(ExplanatoryBase)
                    For Component = 0 To ExplanatoryBase
                        Eigen(Component) = ExplanatorySet(Component, 1)
                    Next
                    ReDim Div(ExplanatoryBase), CumulativeDiv(ExplanatoryBase)
                    ' TotalEigen starts at zero because Dim initialises a Double to 0, so the sum
                    ' covers exactly the ExplanatoryBase + 1 eigenvalues.
                    For Component = 0 To ExplanatoryBase
                        TotalEigen = TotalEigen + Eigen(Component) 'Calculating total Eigenvalues
                    Next
                    ' Each component's share of the total is accumulated; eigenvalues 3, 1 and 1
                    ' give shares 0.6, 0.2 and 0.2 and cumulative shares 0.6, 0.8 and 1.0.
                    For Component = 0 To ExplanatoryBase
                        Div(Component) = Eigen(Component) / TotalEigen
                    Next
                    CumulativeDiv(0) = Div(0)
                    For Component = 1 To ExplanatoryBase
                        CumulativeDiv(Component) = Div(Component) + CumulativeDiv(Component - 1)
                    Next
                    ' The first component whose cumulative share reaches PercentualExplained fixes
                    ' the count; in the example, 0.75 gives ValidComponent 2 and TestingValue 0.8,
                    ' while a threshold never reached leaves both at 0.
                    For Component = 0 To ExplanatoryBase
                        If CumulativeDiv(Component) >= PercentualExplained Then
                            TestingValue = CumulativeDiv(Component)
                            ValidComponent = Component + 1
                            Exit For
                        End If
                    Next
                    ' The share is converted to a percentage with one decimal for the label, so
                    ' 0.8 becomes 80.
                    TestingValue = Math.Round(TestingValue * 100, 1)
                    ' The loading matrix is square, with one row per index and one column per
                    ' component.
                    ReDim DiagonalMatrix(ExplanatoryBase, ExplanatoryBase)
                    For Component = 0 To ExplanatoryBase
                        For ExplanatoryIndex = 0 To ExplanatoryBase
                            DiagonalMatrix(Component, ExplanatoryIndex) = ExplanatorySet(Component,
                                                                                         ExplanatoryIndex + 3)
                        Next
                    Next
                    ' Returns times loadings give each sample's component scores; the orientation
                    ' of the product must match XVariables, a one-dimensional array that LINEST
                    ' reads as a single row of y values.
                    FirstStageMatrix = Transpose(sMxMult(ExplanatoryIndexReturns, DiagonalMatrix, sMissing, sMissing, sMissing,
                                                         sMissing, sMissing, sMissing, sMissing, sMissing))
                    ' BetaMatrix keeps the intercept in row 0 and the component coefficients in
                    ' rows 1 to ExplanatoryBase + 1, with one column per asset.
                    ReDim BetaMatrix(ExplanatoryBase + 1, AssetsBase)
                    Dim LinestResult As Object = Nothing
                    Dim XVariables()
                    Dim AssetIndex As Integer
                    ReDim XVariables(ExplanatorySamples)
                    For AssetIndex = 0 To AssetsBase
                        ' Here ExplanatoryIndex runs over samples, copying one asset's return
                        ' column into the y buffer.
                        For ExplanatoryIndex = 0 To ExplanatorySamples
                            XVariables(ExplanatoryIndex) = AssetReturns(ExplanatoryIndex, AssetIndex)
                        Next
                        LinestResult = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.XlFunction_LinEst,
                                                                     XVariables, FirstStageMatrix, True, True)
                        For Component = 0 To ExplanatoryBase + 1
                            ' LINEST lists slopes in reverse order of the x variables with the
                            ' intercept last, so the index is mirrored; with three components, row
                            ' 0 of the result reads m3, m2, m1, b, and Component 0 reads b while
                            ' Component 1 reads m1.
                            BetaMatrix(Component, AssetIndex) = LinestResult(0, ExplanatoryBase + 1 - Component)
                        Next
                    Next
                    ReDim MultivariateMatrix(ExplanatoryBase, AssetsBase)
                    For Component = 0 To ExplanatoryBase
                        For AssetIndex = 0 To AssetsBase
                            ' Only the first ValidComponent components are mapped back, and the
                            ' intercept in row 0 is dropped; with two components, an index's beta
                            ' is L(i,0)*b1 + L(i,1)*b2.
                            For ExplanatoryIndex = 0 To ValidComponent - 1
                                MultivariateMatrix(Component, AssetIndex) = MultivariateMatrix(Component, AssetIndex) +
                                                                            DiagonalMatrix(Component, ExplanatoryIndex) *
                                                                            BetaMatrix(1 + ExplanatoryIndex, AssetIndex)
                            Next
                        Next
                    Next
                    ' The output has a label cell, index names across row 0, asset names down
                    ' column 0, and each asset's beta on each index in the body.
                    ReDim XVariablesData(AssetsBase + 1, ExplanatoryBase + 1)
                    For Component = 0 To ExplanatoryBase
                        For AssetIndex = 0 To AssetsBase
                            XVariablesData(AssetIndex + 1, Component + 1) = MultivariateMatrix(Component, AssetIndex)
                        Next
                    Next
                    For ExplanatoryIndex = 1 To ExplanatoryBase + 1
                        XVariablesData(0, ExplanatoryIndex) = ExplanatoryIndexNames(ExplanatoryIndex - 1)
                    Next
                    For AssetIndex = 1 To AssetsBase + 1
                        XVariablesData(AssetIndex, 0) = AssetNames(AssetIndex - 1)
                    Next
                    ' The corner cell reports the components kept and the variance share, for
                    ' example "Betas (PC = 2, Expl. = 80%)".
                    XVariablesData(0, 0) = "Betas (PC = " & ValidComponent & ", Expl. = " & TestingValue & "%)"
                    Return XVariablesData
                End If
            End If
        End If
    End Function

    Public Shared Function sAPT_ExpectedReturn(RiskFreeRate As Double, ExplanatoryIndexBetas() As Double,
                                               ExpectedExplanatoryIndexReturns() As Double) As Object
    ' Returns the expected return of an asset by Multivariate Asset Pricing Theory (APT) of Ross (1976)

        Dim ExplanationBase, ExplanatoryIndex As Integer
        Dim ExpectedReturn As Double
        ' Betas and expected index returns are paired by position, and the loop takes its bound
        ' from the betas, so the second array needs at least as many entries.
        ExplanationBase = UBound(ExplanatoryIndexBetas)
        For ExplanatoryIndex = 0 To ExplanationBase
            ExpectedReturn = ExpectedReturn + ExplanatoryIndexBetas(ExplanatoryIndex) *
                             (ExpectedExplanatoryIndexReturns(ExplanatoryIndex) - RiskFreeRate)
        Next
        ' The risk-free rate is added once after summing the premiums; for a rate of 0.02, betas
        ' of 0.5 and 1.0, and returns of 0.06 and 0.10, the result is 0.02 + 0.02 + 0.08 = 0.12.
        ExpectedReturn = ExpectedReturn + RiskFreeRate
        Return ExpectedReturn
    End Function

    Public Shared Function sAmortizationSchedule(AmortizationScheme As String, PresentValue As Double, InterestRate As Double,
                                                 NumberOfPayments As Integer, FrequencyName As String, PaymentsIntervals As Integer,
                                                 FirstPayment As Integer, Optional FaceValue As Object = sMissing,
                                                 Optional PaymentGrowthRate As Object = sMissing) As Object
    ' Returns amortization schedule of a loan. 
    ' Amortization Scheme types are constant amortization, french (equal payments), growing payments, mixed french-constant amortization, 
    ' bullet.

        AmortizationScheme = LCase(AmortizationScheme).Substring(0, 3)
        ' The scheme is matched on its first three lowercase letters, so "French" matches "fre",
        ' and the frequency is matched on its first four, such as "mont" or "quar";
        ' InterestFrequency is the fraction of a year per period.
        Dim InterestFrequency As Double = -1
        Select Case Left(LCase(FrequencyName), 4)
            Case "weekly".Substring(0, 4)
                InterestFrequency = (1 / 48)
            Case "biweekly".Substring(0, 4)
                InterestFrequency = (1 / 24)
            Case "monthly".Substring(0, 4)
                InterestFrequency = (1 / 12)
            Case "bimonthly".Substring(0, 4)
                InterestFrequency = (1 / 6)
            Case "quarterly".Substring(0, 4)
                InterestFrequency = (1 / 4)
            Case "semi-annual".Substring(0, 4)
                InterestFrequency = (1 / 2)
            Case "semester".Substring(0, 4)
                InterestFrequency = (1 / 2)
            Case "annual".Substring(0, 4)
                InterestFrequency = (1)
        End Select
        ' -1 marks an unmatched name, which is then parsed as a number in invariant culture, such
        ' as "0.5"; text that is not numeric makes Double.Parse throw.
        If InterestFrequency = -1 Then
            InterestFrequency = Double.Parse(FrequencyName, Globalization.CultureInfo.InvariantCulture)
        End If
        Dim InterestRateByFrequency As Double
        ' Compounding converts the annual rate to a per-period rate; 12% a year with monthly
        ' periods gives 1.12^(1/12) - 1 ≈ 0.9489%.
        InterestRateByFrequency = Pow(1 + InterestRate, InterestFrequency) - 1
        Dim ColumnHeader() As String = {"Period", "Balance", "Interest", "Principal", "Payment"}
        Dim Payment As Integer, PeriodsToPay As Integer, PeriodIndex As Integer, NextPayment As Integer
        Dim VPs() As Double, LastPayment As Double, SubNote, GrowthFactor As Integer
        ' Payment is the last period index; 4 payments every 3 periods starting at period 3 give
        ' 4*3 + 3 - 3 = 12, with payments at 3, 6, 9 and 12, and every array spans 0 to 12.
        Payment = NumberOfPayments * PaymentsIntervals + FirstPayment - PaymentsIntervals
        ReDim VPs(Payment)
        Dim Balance(), InterestAmount(), Instalments(), TotalMatrix() As Double
        ReDim Balance(Payment), InterestAmount(Payment), Instalments(Payment), TotalMatrix(Payment)
        Dim AccrualBase, AccrualRate As Double
        Dim PMTs As Object
        PMTs = PaymentGrowthRate
        ' These five schemes share one period loop, while "ger" and "cou" have their own branches;
        ' any other prefix skips all three, so the table holds only zeros below the header.
        If AmortizationScheme = "constant amortization".Substring(0, 3) Or
           AmortizationScheme = "french (equal payments)".Substring(0, 3) Or
           AmortizationScheme = "growing payments".Substring(0, 3) Or
           AmortizationScheme = "mixed french-constant amortization".Substring(0, 3) Or
           AmortizationScheme = "bullet".Substring(0, 3) Then
            For PeriodIndex = 0 To Payment
                VPs(PeriodIndex) = PeriodIndex
            Next
            Balance(0) = PresentValue
            ' Before the first payment, interest is capitalised; 1000 at 1% becomes 1010, with a
            ' principal of -10.
            For PeriodsToPay = 1 To FirstPayment - 1
                Balance(PeriodsToPay) = Balance(PeriodsToPay - 1) * (1 + InterestRateByFrequency)
                InterestAmount(PeriodsToPay) = Balance(PeriodsToPay - 1) * InterestRateByFrequency
                TotalMatrix(PeriodsToPay) = -Balance(PeriodsToPay - 1) * InterestRateByFrequency
            Next
            ' PeriodsToPay counts the payments still due and drops by one after each, while
            ' NextPayment steps by PaymentsIntervals to find the next payment period.
            PeriodsToPay = NumberOfPayments
            NextPayment = FirstPayment
            ' Every period accrues interest on the prior balance; a period that is not a payment
            ' date keeps a zero instalment, so its principal is the negative interest and the
            ' balance grows.
            For PeriodIndex = FirstPayment To Payment
                InterestAmount(PeriodIndex) = InterestRateByFrequency * Balance(PeriodIndex - 1)
                If VPs(PeriodIndex) = NextPayment Then
                    Select Case AmortizationScheme
                        Case "constant amortization".Substring(0, 3)
                            ' Constant amortization repays an equal share of the balance plus
                            ' interest; 1200 with 12 payments left gives 100 in principal.
                            Instalments(PeriodIndex) = InterestAmount(PeriodIndex) + Balance(PeriodIndex - 1) / PeriodsToPay
                        Case "french (equal payments)".Substring(0, 3)
                            ' The annuity is computed once at the first payment, with the growth
                            ' rate forced to 0; each term discounts the k-th payment by 1 +
                            ' (k-1)*PaymentsIntervals periods, so for 1000 at 10% over 2
                            ' single-period payments, the sum is 1.735537 and the payment is
                            ' 576.19.
                            If PeriodIndex = FirstPayment Then
                                PMTs = 0
                                SubNote = 0
                                For GrowthFactor = 1 To PeriodsToPay
                                    LastPayment = LastPayment + (1 + PMTs) ^ (GrowthFactor - 1) /
                                                  (1 + InterestRateByFrequency) ^
                                                  (GrowthFactor * PaymentsIntervals - PaymentsIntervals + 1)
                                Next
                                AccrualRate = Balance(PeriodIndex - 1) / LastPayment
                            End If
                            Instalments(PeriodIndex) = AccrualRate * (1 + PMTs) ^ SubNote
                            SubNote = SubNote + 1
                        ' Growing payments keep PaymentGrowthRate, so the k-th payment is
                        ' AccrualRate*(1+g)^(k-1); for 1000 at 10% with g = 0.1, the sum is
                        ' 1.818182, giving payments of 550 and then 605, which clears the balance.
                        Case "growing payments".Substring(0, 3)
                            If PeriodIndex = FirstPayment Then
                                SubNote = 0
                                For GrowthFactor = 1 To PeriodsToPay
                                    AccrualBase = AccrualBase + (1 + PMTs) ^ (GrowthFactor - 1) /
                                                  (1 + InterestRateByFrequency) ^
                                                  (GrowthFactor * PaymentsIntervals - PaymentsIntervals + 1)
                                Next
                                AccrualRate = Balance(PeriodIndex - 1) / AccrualBase
                            End If
                            Instalments(PeriodIndex) = AccrualRate * (1 + PMTs) ^ SubNote
                            SubNote = SubNote + 1
                        ' The mixed scheme averages half a constant-amortization instalment with
                        ' half an annuity; for 1000 at 10% over 2 payments, that is 300 + 288.10 =
                        ' 588.10.
                        Case "mixed french-constant amortization".Substring(0, 3)
                            Instalments(PeriodIndex) = (InterestAmount(PeriodIndex) + Balance(PeriodIndex - 1) /
                                                        PeriodsToPay) / 2
                            ' A zero rate would make the annuity formula divide by zero, so the
                            ' else branch adds the constant-amortization half a second time.
                            If InterestRateByFrequency <> 0 Then
                                Instalments(PeriodIndex) = InterestRateByFrequency * Balance(PeriodIndex - 1) *
                                                           Pow(1 + InterestRateByFrequency, PeriodsToPay) /
                                                           (Pow(1 + InterestRateByFrequency, PeriodsToPay) - 1) / 2 +
                                                           Instalments(PeriodIndex)
                            Else
                                Instalments(PeriodIndex) = (InterestAmount(PeriodIndex) + Balance(PeriodIndex - 1) /
                                                            PeriodsToPay) / 2 + Instalments(PeriodIndex)
                            End If
                        ' Only the payment falling on the last period repays the prior balance
                        ' plus interest; earlier payment dates pay nothing, so interest
                        ' capitalises until the end.
                        Case "bullet".Substring(0, 3)
                            If VPs(PeriodIndex) = Payment Then
                                Instalments(PeriodIndex) = Balance(PeriodIndex - 1) * (1 + InterestRateByFrequency)
                            End If
                    End Select
                    PeriodsToPay = PeriodsToPay - 1
                    NextPayment = NextPayment + PaymentsIntervals
                End If
                ' Principal is the instalment minus interest, and it alone reduces the balance.
                TotalMatrix(PeriodIndex) = Instalments(PeriodIndex) - InterestAmount(PeriodIndex)
                Balance(PeriodIndex) = Balance(PeriodIndex - 1) - TotalMatrix(PeriodIndex)
            Next
        End If
        If AmortizationScheme = "german".Substring(0, 3) Then
            ' The German scheme charges interest in advance and needs one extra period, and ReDim
            ' without Preserve clears all five arrays.
            Payment = Payment + 1
            ReDim Balance(Payment), InterestAmount(Payment), Instalments(Payment), VPs(Payment), TotalMatrix(Payment)
            For PeriodIndex = 0 To Payment
                VPs(PeriodIndex) = PeriodIndex
            Next
            Balance(0) = PresentValue
            ' Up to the first payment, the balance grows by dividing by 1 - r, and interest is
            ' charged on the new balance.
            For PeriodIndex = 1 To FirstPayment
                Balance(PeriodIndex) = Balance(PeriodIndex - 1) / (1 - InterestRateByFrequency)
                InterestAmount(PeriodIndex) = Balance(PeriodIndex) * InterestRateByFrequency
                TotalMatrix(PeriodIndex) = -Balance(PeriodIndex) * InterestRateByFrequency
            Next
            ' At FirstPayment, the instalment is just the advance interest, so the principal there
            ' is 0.
            InterestAmount(FirstPayment) = Balance(FirstPayment) * InterestRateByFrequency
            Instalments(FirstPayment) = Balance(FirstPayment) * InterestRateByFrequency
            TotalMatrix(FirstPayment) = 0
            Dim RemainingMonths, LastPayment1 As Integer
            RemainingMonths = NumberOfPayments
            LastPayment1 = FirstPayment + 1
            For PeriodIndex = FirstPayment + 1 To Payment
                If VPs(PeriodIndex) = LastPayment1 Then
                    ' The advance-interest annuity is B*r/(1-(1-r)^n) with a principal of
                    ' instalment*(1-r)^(n-1); for 1000 at 10% with 2 payments, the instalment is
                    ' 526.32, the principal 473.68 and the new balance 526.32, and then a second
                    ' 526.32 clears it.
                    Instalments(PeriodIndex) = Balance(PeriodIndex - 1) * InterestRateByFrequency /
                                               (1 - Pow(1 - InterestRateByFrequency, RemainingMonths))
                    TotalMatrix(PeriodIndex) = Instalments(PeriodIndex) *
                                               Pow(1 - InterestRateByFrequency, RemainingMonths - 1)
                    Balance(PeriodIndex) = Balance(PeriodIndex - 1) - TotalMatrix(PeriodIndex)
                    ' Interest for the next period is charged on the balance just reduced.
                    InterestAmount(PeriodIndex) = InterestRateByFrequency * Balance(PeriodIndex)
                    RemainingMonths = RemainingMonths - 1
                    LastPayment1 = LastPayment1 + PaymentsIntervals
                Else
                    Balance(PeriodIndex) = Balance(PeriodIndex - 1) / (1 - InterestRateByFrequency)
                    InterestAmount(PeriodIndex) = Balance(PeriodIndex) * InterestRateByFrequency
                    TotalMatrix(PeriodIndex) = -Balance(PeriodIndex) * InterestRateByFrequency
                End If
            Next
        End If
        If AmortizationScheme = "couponbond".Substring(0, 3) Then
            ' The coupon rate is simple, not compounded: 6% a year with monthly periods and
            ' coupons every 6 periods gives 0.06*6/12 = 0.03.
            Dim CouponRate As Double = (InterestRate * PaymentsIntervals) * InterestFrequency
            For PeriodIndex = 0 To Payment
                VPs(PeriodIndex) = PeriodIndex
            Next
            Balance(0) = PresentValue
            Dim RemainingMonths As Integer = NumberOfPayments
            Dim LastPayment1 As Integer = FirstPayment
            For PeriodIndex = FirstPayment To Payment
                If VPs(PeriodIndex) = LastPayment1 Then
                    Instalments(PeriodIndex) = FaceValue * CouponRate
                    RemainingMonths = RemainingMonths - 1
                    LastPayment1 = LastPayment1 + PaymentsIntervals
                    ' The final coupon also returns the face value.
                    If PeriodIndex = Payment Then
                        Instalments(PeriodIndex) = FaceValue * (1 + CouponRate)
                    End If
                End If
            Next
            ' The cash flows are -PresentValue at period 0 followed by each period's instalment,
            ' including zeros, and Excel's IRR, given CouponRate as its guess, returns the
            ' per-period yield.
            Dim IrrValues() As Object
            ReDim IrrValues(Payment)
            IrrValues(0) = -PresentValue
            For PeriodIndex = 1 To Payment
                IrrValues(PeriodIndex) = Instalments(PeriodIndex)
            Next
            ' The yield replaces the compounded rate, and amortizing at the IRR brings the final
            ' balance to zero within IRR's precision.
            InterestRateByFrequency = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.XlFunction_IRR, IrrValues, CouponRate)
            For PeriodIndex = 1 To Payment
                InterestAmount(PeriodIndex) = InterestRateByFrequency * Balance(PeriodIndex - 1)
                TotalMatrix(PeriodIndex) = Instalments(PeriodIndex) - InterestAmount(PeriodIndex)
                Balance(PeriodIndex) = Balance(PeriodIndex - 1) - TotalMatrix(PeriodIndex)
            Next
        End If
        ' Results holds a header row plus one row per period 0 to Payment, in the columns Period,
        ' Balance, Interest, Principal and Payment.
        Dim Results(Payment + 1, 4)
        Dim ScheduleColumn, ScheduleRow As Integer

        For ScheduleColumn = 0 To 4
            Results(0, ScheduleColumn) = ColumnHeader(ScheduleColumn)
        Next

        ' Row k+1 holds period k, and the Principal column is taken from TotalMatrix and the
        ' Payment column from Instalments.
        For ScheduleRow = 0 To Payment
            Results(ScheduleRow + 1, 0) = VPs(ScheduleRow)
            Results(ScheduleRow + 1, 1) = Balance(ScheduleRow)
            Results(ScheduleRow + 1, 2) = InterestAmount(ScheduleRow)
            Results(ScheduleRow + 1, 3) = TotalMatrix(ScheduleRow)
            Results(ScheduleRow + 1, 4) = Instalments(ScheduleRow)
        Next
        Return Results
    End Function

End Class
End Class
