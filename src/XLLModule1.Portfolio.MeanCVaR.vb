' Builds mean-CVaR portfolios as Excel worksheet functions from a returns matrix whose rows are
' observations and whose columns are assets. The core is sPortfolio_MeanCVaR, a linear program
' that minimizes historical CVaR, keeps the weights summing to 1 and requires a minimum mean. The
' minimum-CVaR, tangency, frontier and target-CVaR functions all solve that program. The frontier
' starts at the minimum-CVaR portfolio and steps the required mean up to an upper end, solving
' once per point. The historical CVaR helpers take Excel's PERCENTILE of returns through the
' add-in module and average the returns at or below it. They take 1 - level, so callers pass 1 -
' SignificanceLevel.
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization

Imports AddinExpress.MSO
Imports AddinExpress.XL

Imports SAFE.SAFEExtreme

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


#Region "Portfolio Optimization"

        ' Creates points in the efficient frontier.

        ' Inputs:
        ' SignificanceLevel - uncertainty parameter in CVaR
        ' ReturnsSeries - matrix of returns series taken as rows
        ' LongOnly - boolean True = constrains all weights to be >=0, False = no other constraints
        ' NumberOfFrontierPoints - Number of points on the frontier.

        Public Shared Function sPortfolio_EfficientFrontierMeanCVaR( _
                                                                           ByVal SignificanceLevel As Double, _
                                                                           ByVal ReturnsSeries(,) As Double, _
                                                                           ByVal LongOnly As Boolean, _
                                                                           Optional ByVal NumberOfFrontierPoints As Object = sMissing, Optional ByVal LastPointMean As Object = sMissing) As Object

            ' A missing count becomes 50, giving 49 intervals. A count of 1 leaves zero intervals,
            ' the loop below never runs, and only the minimum-risk row is returned.
            If sIsMissing(NumberOfFrontierPoints) = True Then NumberOfFrontierPoints = 50

            Dim NumberOfIntervals As Integer

            Dim MinimumRiskPortfolio
            ' These minimum-CVaR weights become row 0 of the result and fix the frontier's lower
            ' mean.
            MinimumRiskPortfolio = sPortfolio_MeanCVaRMinimumCVaR(SignificanceLevel, ReturnsSeries, LongOnly)

            NumberOfIntervals = NumberOfFrontierPoints - 1

            Dim n As Integer
            ' n is the last column index, so there are n + 1 assets.
            n = UBound(ReturnsSeries, 2)

            Dim weights(n) As Double
            Dim i As Integer
            For i = 0 To n
                ' The weights are copied into a Double array because sPortfolio_Mean takes
                ' Double() while this call returns Object.
                weights(i) = MinimumRiskPortfolio(i)
            Next


            Dim ReturnsSeriesArray(,)
            ReturnsSeriesArray = xFromDouble2dToObject2d(ReturnsSeries)

            Dim MxMean(,)
            ' sMxMean takes an Object(,), hence the conversion above, and row 0 of its result is
            ' read as each column's mean.
            MxMean = CType(sMxMean(ReturnsSeriesArray, sMissing), Object(,))

            Dim Mean(n) As Double
            For i = 0 To n
                Mean(i) = MxMean(0, i)
            Next i

            Dim MinimumRiskReturn As Double
            MinimumRiskReturn = CType(sPortfolio_Mean(Mean, weights), Double)


            Dim MaximumRiskReturn As Double
            MaximumRiskReturn = 0.0

            Dim TestForDefault As Boolean
            ' TestForDefault is True only when LastPointMean is supplied and is not the text
            ' DEFAULT in any letter case. Otherwise the upper end is computed below.
            TestForDefault = Not sIsMissing(LastPointMean) AndAlso UCase(CType(LastPointMean, String)) <> "DEFAULT"

            If TestForDefault = False Then
                Dim LastPointCVaRMean As Double
                LastPointCVaRMean = 0.0

                Try
                    Dim minasset As Integer
                    minasset = 0
                    Dim minasset_cvar As Double()
                    ' Passing 1 - SignificanceLevel puts the helper's percentile at
                    ' SignificanceLevel itself, so 0.05 gives each asset's 5th percentile.
                    minasset_cvar = sPortfolio_CVaRHistoricalIndividualAsset(ReturnsSeries, 1 - SignificanceLevel, 1)
                    Dim lowest_cvar As Double
                    lowest_cvar = minasset_cvar(0)

                    ' The smallest tail average belongs to the asset with the worst tail.
                    For i = 1 To n
                        If minasset_cvar(i) < lowest_cvar Then lowest_cvar = minasset_cvar(i)
                    Next i

                    Dim minasset_return As Double
                    minasset_return = lowest_cvar

                    Dim minasset_ri_weights() As Double
                    ' Searches for a portfolio whose CVaR matches the worst single asset's tail
                    ' average, and uses its mean as a candidate upper end.
                    minasset_ri_weights = sPortfolio_MeanCVaR2(minasset_return, SignificanceLevel, ReturnsSeries, LongOnly)

                    LastPointCVaRMean = sPortfolio_Mean(Mean, minasset_ri_weights)
                Catch ex As Exception
                    ' Any failure in that search sets the candidate to -100000, so the maximum
                    ' below falls back to the highest asset mean.
                    LastPointCVaRMean = -100000.0
                End Try

                Dim MaxMean_Max_valid As Double
                MaxMean_Max_valid = -100000.0

                For i = 0 To n
                    If Mean(i) > MaxMean_Max_valid Then MaxMean_Max_valid = Mean(i)
                Next i

                ' The upper end is the larger candidate. For example, a searched mean of 0.012 and
                ' a top asset mean of 0.015 give 0.015.
                MaximumRiskReturn = System.Math.Max(LastPointCVaRMean, MaxMean_Max_valid)
            Else
                ' A supplied value other than DEFAULT is converted to Double here, so non-numeric
                ' text fails at this cast.
                MaximumRiskReturn = CType(LastPointMean, Double)
            End If

            Dim Increment As Double
            ' Dividing by the interval count lets the last row reach the top. For example, 50
            ' points from 0.01 to 0.06 give an increment of 0.05 / 49 and a last target of 0.06.
            Increment = CType((MaximumRiskReturn - MinimumRiskReturn) / NumberOfIntervals, Double)

            Dim result(,) As Double


            ' There is one row per frontier point and one column per asset.
            ReDim result(0 To NumberOfIntervals, 0 To n)
            For i = 0 To n
                result(0, i) = MinimumRiskPortfolio(i)
            Next

            Dim CPortfolio
            CPortfolio = Nothing

            Dim Ret
            ' Ret starts equal to MinimumRiskReturn. Each pass adds Increment before solving, so
            ' row j targets MinimumRiskReturn + j × Increment.
            Ret = sPortfolio_Mean(Mean, weights)

            Dim j As Integer
            For j = 1 To NumberOfIntervals
                Ret = Ret + Increment

                CPortfolio = sPortfolio_MeanCVaR(Ret, SignificanceLevel, ReturnsSeries, LongOnly)

                For i = 0 To n
                    result(j, i) = CPortfolio(i)
                Next i
            Next j
                ' The rows are frontier points and the columns are asset weights, returned as
                ' Object.
                Return result
        End Function


        ' Returns a portfolio with the lowest CVaR for a given required return

        Public Shared Function sPortfolio_MeanCVaR( _
                                                                ByVal TargetReturn As Double, _
                                                                ByVal SignificanceLevel As Double, _
                                                                ByVal ReturnsSeries(,) As Double, _
                                                                ByVal LongOnly As Boolean _
                                                                )
            ' The objective weight below uses 1 - confidence, which is SignificanceLevel again, so
            ' the level acts as the tail fraction.
            Dim confidence As Double
            confidence = 1 - SignificanceLevel

            Dim NumberOfAssets As Integer
            NumberOfAssets = UBound(ReturnsSeries, 2) + 1

            Dim SamplesSeries As Integer
            SamplesSeries = UBound(ReturnsSeries, 1) + 1

            Dim rSeries As Matrix
            rSeries = Matrix.Create(ReturnsSeries)

            Dim PortfolioMean As Vector
            ' Column sums divided by the row count give each asset's sample mean.
            PortfolioMean = rSeries.GetColumnSums / SamplesSeries

            Dim I_A As Matrix
            I_A = Matrix.Create(1, NumberOfAssets, 1)

            Dim o_T As Vector
            ' Decision vector layout is [weights 0..N-1, alpha at N, one slack per sample at
            ' N+1..N+S]. Entries not set stay zero, so the weights cost nothing in the objective.
            o_T = Vector.Create(NumberOfAssets + 1 + SamplesSeries)

            Dim multiplication As Double
            ' With a level of 0.05 and 100 rows this is 1 / (0.05 × 100) = 0.2. The objective is
            ' then alpha + 0.2 × sum of slacks, the historical CVaR of losses.
            multiplication = CType(1 / ((1 - confidence) * SamplesSeries), Double)

            o_T(NumberOfAssets) = 1

            Dim i As Integer
            For i = NumberOfAssets + 1 To NumberOfAssets + SamplesSeries
                o_T(i) = multiplication
            Next

            Dim A_M As Matrix
            ' Rows 0 and 1 hold the budget, row 2 the required mean, and rows 3 onward one row per
            ' sample.
            A_M = Matrix.Create(3 + SamplesSeries, NumberOfAssets + 1 + SamplesSeries, 0)

            A_M(New LinearAlgebra.Range(0, 0), New LinearAlgebra.Range(0, NumberOfAssets - 1)) = I_A
            ' Reading lb and C as lower and upper row bounds, row 0 ≤ 1 and row 1 (minus the sum)
            ' ≤ -1 together force the weights to sum to exactly 1.
            A_M(New LinearAlgebra.Range(1, 1), New LinearAlgebra.Range(0, NumberOfAssets - 1)) = Matrix.Multiply(-1, I_A)

            For i = 0 To NumberOfAssets - 1
                ' With C(2) = -TargetReturn this row reads -mean·w ≤ -TargetReturn, that is, the
                ' mean is at least TargetReturn.
                A_M(2, i) = -PortfolioMean(i)
            Next

            Dim ii As Integer
            For ii = 3 To 3 + SamplesSeries - 1
                A_M(ii, NumberOfAssets) = -1
                ' Each sample row gets its own slack: row 3 uses column N+1 and the last row uses
                ' column N+S.
                A_M(ii, NumberOfAssets + ii - 2) = -1
            Next

            ' Each sample row now reads -r·w - alpha - slack ≤ 0, so each slack is at least that
            ' sample's loss beyond alpha.
            A_M(New LinearAlgebra.Range(3, 3 + SamplesSeries - 1), New LinearAlgebra.Range(0, NumberOfAssets - 1)) = Matrix.Multiply(-1, rSeries)


            Dim C As Vector
            ' Entries past index 2 stay zero, giving every sample row an upper bound of 0.
            C = Vector.Create(3 + SamplesSeries)

            C(0) = 1
            C(1) = -1
            C(2) = -TargetReturn
            Dim lb As Vector
            lb = Vector.CreateConstant(3 + SamplesSeries, Double.NegativeInfinity)

            Dim lb_X As Vector
            ' The zero lower bounds keep weights and slacks non-negative. Only alpha is freed, on
            ' the next line.
            lb_X = Vector.Create(NumberOfAssets + 1 + SamplesSeries)

            lb_X(NumberOfAssets) = Double.NegativeInfinity

            Dim ub_X As Vector
            ub_X = Vector.CreateConstant(NumberOfAssets + 1 + SamplesSeries, Double.PositiveInfinity)

            Dim softweights(NumberOfAssets - 1) As Double

            ' Long-only leaves the weight lower bounds at zero.
            If LongOnly = True Then
                Dim model As LinearProgram = New LinearProgram(o_T, A_M, lb, C, lb_X, ub_X)
                Dim solution As Vector
                solution = model.Solve()
                Dim jj As Integer
                For jj = 0 To NumberOfAssets - 1
                    softweights(jj) = solution(jj)
                Next jj
            End If


            If LongOnly = False Then

                Dim jx As Integer
                For jx = 0 To NumberOfAssets - 1
                    ' Only the weight bounds are freed. The slacks stay non-negative and alpha is
                    ' already free.
                    lb_X(jx) = Double.NegativeInfinity
                Next jx

                Dim model As LinearProgram = New LinearProgram(o_T, A_M, lb, C, lb_X, ub_X)
                Dim solution As Vector
                solution = model.Solve()

                Dim jk As Integer
                For jk = 0 To NumberOfAssets - 1
                    softweights(jk) = solution(jk)
                Next jk

            End If

            ' Only the weights are returned; alpha and the slacks are dropped.
            Return softweights

        End Function

        ' Return portfolio to Minimize CVar when no targetMean is specified

        Public Shared Function sPortfolio_MeanCVaRMinimumCVaR( _
                                                           ByVal SignificanceLevel As Double, _
                                                           ByVal ReturnsSeries(,) As Double, _
                                                           ByVal LongOnly As Boolean) As Object

            Dim PortfolioWeights() As Double

            ' A required mean of -1 binds only if the lowest-CVaR portfolio's mean is below -1.
            ' For decimal returns above -100%, the result is the minimum-CVaR portfolio with the
            ' mean left free.
            PortfolioWeights = sPortfolio_MeanCVaR(-1, SignificanceLevel, ReturnsSeries, LongOnly)


            Return PortfolioWeights
        End Function


        ' Creates a Tangency Portfolio optimized using CVaR
        ' Reduced all weights by the risk free rate weight in the end
        ' RiskfreeRate has to be in decimal form

        ' Inputs:
        ' RiskFreeRate - Risk Free Rate in decimal form terms.
        ' SignificanceLevel - uncertainty parameter in CVaR
        ' ReturnsSeries - matrix of returns series taken as rows
        ' LongOnly - boolean True = constrains all weights to be >=0, False = no other constraints

        Public Shared Function sPortfolio_MeanCVaRTangency( _
                                                                       ByVal RiskFreeRate As Double, _
                                                                       ByVal SignificanceLevel As Double, _
                                                                       ByVal ReturnsSeries(,) As Double, _
                                                                       ByVal LongOnly As Boolean _
                                                                   )

            Dim rsa As Object(,)
            rsa = xFromDouble2dToObject2d(ReturnsSeries)

            Dim n As Integer
            n = UBound(ReturnsSeries, 2)

            Dim m As Integer
            m = UBound(ReturnsSeries, 1)

            Dim MxMean(,)
            MxMean = CType(sMxMean(rsa, sMissing), Object(,))

            Dim Mean(n), modifiedweight(n) As Double

            Dim RiskFreeWeight As Double
            RiskFreeWeight = 0.0

            Dim i As Integer
            For i = 0 To n
                Mean(i) = MxMean(0, i)
                ' Equal weights make MeanReturn the average asset mean. For example, means of
                ' 0.01, 0.02 and 0.06 give 0.03.
                modifiedweight(i) = 1 / (n + 1)
            Next i

            Dim MeanReturn As Double
            MeanReturn = sPortfolio_Mean(Mean, modifiedweight)
            ' At or below the risk-free rate the risk-free column alone meets the target, so the
            ' target moves halfway up to the highest asset mean; it stays at or below the rate only
            ' when no asset beats the rate.
            If MeanReturn <= RiskFreeRate Then MeanReturn = (RiskFreeRate + Mean.Max()) / 2

            ' The extra column n + 1 holds a risk-free asset whose return equals RiskFreeRate in
            ' every row.
            Dim modifiedseries(m, n + 1) As Double

            For j = 0 To m
                For i = 0 To n
                    modifiedseries(j, i) = rsa(j, i)
                Next i
            Next j

            For j = 0 To m
                modifiedseries(j, n + 1) = RiskFreeRate
            Next

            Dim result() As Double
            ' The weights come from one solve at MeanReturn with the risk-free column included.
            ' Under LongOnly its weight is also kept non-negative.
            result = sPortfolio_MeanCVaR(MeanReturn, SignificanceLevel, modifiedseries, LongOnly)

            ' The last entry is the risk-free column's weight.
            RiskFreeWeight = result(n + 1)

            Dim FinalResult(n) As Double


            ' All weights sum to 1, so risky weights sum to 1 - RiskFreeWeight, and dividing makes
            ' them sum to 1. For example, a risk-free weight of 0.4 with 0.3 and 0.3 gives 0.5 and
            ' 0.5. A risk-free weight of exactly 1, left only when no asset's mean exceeds the
            ' risk-free rate, divides by zero.
            For i = 0 To n
                FinalResult(i) = result(i) / (1 - RiskFreeWeight) 'reduced all other weights by the risk free weight
            Next i

            ' Only the n + 1 risky weights are returned.
            Return FinalResult

        End Function

        Public Shared Function sPortfolio_MeanCVaR2( _
                                                               ByVal TargetCVaR As Double, _
                                                               ByVal SignificanceLevel As Double, _
                                                               ByVal ReturnsSeries(,) As Double, _
                                                               ByVal LongOnly As Boolean) As Object

            ' The settings are carried into EvaluateCVaR under other names: Confidence holds
            ' SignificanceLevel, Offset holds TargetCVaR, and Normalize holds LongOnly.
            Dim SearchState As New CVaRSearchState()
            SearchState.Confidence = SignificanceLevel
            SearchState.Offset = TargetCVaR
            SearchState.Returns = ReturnsSeries
            SearchState.Normalize = LongOnly

            Dim CVaRFunction As New Func(Of Double, Double)(AddressOf SearchState.EvaluateCVaR)

            Dim MinRisk() As Double
            MinRisk = CType(sPortfolio_MeanCVaRMinimumCVaR(SearchState.Confidence, SearchState.Returns, SearchState.Normalize), Double())

            Dim MinCVaR As Double
            ' 1 - Confidence puts the percentile at SignificanceLevel, the same level used for the
            ' per-asset values in the frontier function, so the two are comparable.
            MinCVaR = sPortfolio_CVaRHistorical(SearchState.Returns, MinRisk, 1 - SearchState.Confidence, 1)

            ' A target at or above the minimum-risk portfolio's tail average returns those weights
            ' without searching.
            If SearchState.Offset >= MinCVaR Then Return MinRisk

            Dim n As Integer
            n = UBound(SearchState.Returns, 2)

            Dim m As Integer
            m = UBound(SearchState.Returns, 1)

            Dim MxMean(,)
            MxMean = CType(sMxMean(xFromDouble2dToObject2d(SearchState.Returns), sMissing), Object(,))

            Dim Mean(n) As Double
            For i = 0 To n
                Mean(i) = MxMean(0, i)
            Next i

            Dim MinimumRiskReturn As Double
            ' The search starts from the minimum-risk portfolio's mean.
            MinimumRiskReturn = sPortfolio_Mean(Mean, MinRisk)

            Dim nSteps As Integer
            ' The loop runs passes 0 through 100, so there are at most 101 evaluations.
            nSteps = 100

            Dim spread As Double
            spread = 1.1

            Dim contraction As Double
            contraction = 0.95

            Dim epsilon As Double
            epsilon = 0.005

            Dim CVaR As Double
            CVaR = CType(0.0, Double)

            Dim NewReturn As Double
            NewReturn = 0.0

            Dim growthfactor As Double
            growthfactor = 1.05

            Dim correctionstep As Integer
            correctionstep = 0

            Dim iterations As Integer
            iterations = CType(0.0, Integer)

            ' Each pass treats EvaluateCVaR's result as a signed gap. Within 0.005 of zero it
            ' stops, a positive result raises the candidate return, and a negative one lowers it.
            For i = 0 To nSteps
                iterations = iterations + 1
                Try
                    CVaR = CVaRFunction.Invoke(MinimumRiskReturn)
                    If Math.Abs(CVaR) < epsilon Then
                        NewReturn = MinimumRiskReturn
                        Exit For
                    Else
                        ' The last pass evaluates but does not move the return, so the final
                        ' candidate is the one last evaluated.
                        If i <> nSteps Then
                            If CVaR > 0 Then
                                ' Steps are relative to the return's size: successive positive
                                ' results raise it by 10%, then 15.5%, then 21.275% of its absolute
                                ' value, so a negative return rises too. A return of 0 takes epsilon
                                ' as its size.
                                MinimumRiskReturn = MinimumRiskReturn + If(MinimumRiskReturn = 0, epsilon, Math.Abs(MinimumRiskReturn)) * (spread * growthfactor ^ correctionstep - 1)
                                correctionstep = correctionstep + 1
                            End If
                            If CVaR < 0 Then
                                ' A negative result lowers the return by 5% of its absolute value
                                ' and resets the growth, so the next upward step is back to 10%.
                                MinimumRiskReturn = MinimumRiskReturn - Math.Abs(MinimumRiskReturn) * (1 - contraction)
                                correctionstep = 0
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' A failed evaluation lowers the return by 20% of its absolute value and
                    ' retries.
                    MinimumRiskReturn = MinimumRiskReturn - Math.Abs(MinimumRiskReturn) * 0.2
                End Try
            Next

            Dim result() As Double
            ' The program is solved at the final candidate whether or not the search met epsilon.
            result = sPortfolio_MeanCVaR(MinimumRiskReturn, SearchState.Confidence, SearchState.Returns, SearchState.Normalize)

            Return result

        End Function

#End Region

#Region "SAFE worksheet functions"


        ' Calculates the return of a portfolio defined by the portfolio weights in the array.

        Public Shared Function sPortfolio_Return( _
            ByVal Mean As Double(), _
            ByVal weights As Double() _
            )
            ' The result is the dot product of means and weights. For example, means 0.01 and 0.03
            ' with weights 0.5 and 0.5 give 0.02.
            Dim rx As Vector
            rx = Vector.Create(Mean)

            Dim weightsvector As Vector
            weightsvector = Vector.Create(weights)

            Dim result As Double
            result = Vector.DotProduct(rx, weightsvector)

            Return result
        End Function

        ''' <summary>
        ''' Computes the same dot product as sPortfolio_Return.
        ''' </summary>
        Public Shared Function sPortfolio_Mean( _
ByVal Mean As Double(), _
ByVal weights As Double() _
)
            Dim rx As Vector
            rx = Vector.Create(Mean)

            Dim weightsvector As Vector
            weightsvector = Vector.Create(weights)

            Dim result As Double
            result = Vector.DotProduct(rx, weightsvector)

            Return result
        End Function

        Public Shared Function sPortfolio_Variance( _
           ByVal Covariance As Double(,), _
           ByVal weights As Double() _
           )
            Dim result As Double
            Dim vWeights, vecResult As Vector

            vWeights = Vector.Create(weights)

            Dim MAT As Matrix
            MAT = Matrix.Create(Covariance)
            ' Gives wᵀΣw. For example, Σ = [[0.04, 0], [0, 0.09]] with w = (0.5, 0.5) gives 0.01 +
            ' 0.0225 = 0.0325.
            vecResult = MAT.Multiply(vWeights)

            result = Vector.DotProduct(vWeights, vecResult)

            Return result
        End Function

        Public Shared Function sPortfolio_StandardDeviation( _
   ByVal Covariance As Double(,), _
   ByVal weights As Double() _
   )
            Dim result As Double
            ' Takes the square root of the variance, so the example above gives about 0.1803.
            result = (sPortfolio_Variance(Covariance, weights)) ^ 0.5

            Return result
        End Function

        Public Shared Function sPortfolio_Risk( _
ByVal Covariance As Double(,), _
ByVal weights As Double() _
)
            Dim result As Double
            ' Computes the same square root as sPortfolio_StandardDeviation.
            result = (sPortfolio_Variance(Covariance, weights)) ^ 0.5

            Return result
        End Function

        Public Shared Function sPortfolio_ValueAtRiskParametricNormal(ByVal Mean() As Double, ByVal Covariance(,) As Double, _
            ByVal weights() As Double, ByVal SignificanceLevel As Double, Optional ByVal Notional As Object = sMissing, Optional ByVal Horizon As Object = sMissing) As Object

            Dim std As Double
            std = sPortfolio_Variance(Covariance, weights) ^ 0.5

            Dim mu As Double
            mu = CType(sPortfolio_Return(Mean, weights), Double)

            Dim temp As Double
            ' The quantile is taken at 1 - SignificanceLevel.
            temp = CType(sINV_StandardNormal(1 - SignificanceLevel), Double)

            If sIsMissing(Notional) = True Then Notional = 1
            If sIsMissing(Horizon) = True Then Horizon = 1

            Dim value As Double
            ' The mean scales with the horizon and the spread with its square root. For example,
            ' mu 0.01, std 0.02, temp 2, horizon 4 and notional 100 give (0.04 - 0.08) × 100 = -4.
            value = (mu * Horizon - temp * std * Horizon ^ 0.5) * Notional

            Return value

        End Function

        Public Overloads Shared Function sPortfolio_CVaRHistorical(ByVal ReturnsSeries(,) As Double, ByVal weights() As Double, _
           ByVal SignificanceLevel As Double, _
           Optional ByVal Notional As Object = sMissing) As Object


            ' Generating portfolio returns series
            Dim p As Double
            ' Callers pass 1 - level, so p comes back to the level itself.
            p = 1 - SignificanceLevel

            Dim m As Integer
            m = UBound(ReturnsSeries, 1)

            Dim rSeries As Matrix
            rSeries = Matrix.Create(ReturnsSeries)

            Dim pweights As Vector
            pweights = Vector.Create(weights)

            Dim presults As Vector
            ' Each row's portfolio return is that row's returns dotted with the weights.
            presults = rSeries.Multiply(pweights)

            Dim xpresults(,) As Object
            xpresults = xFromVector(presults)

            Dim VaR As Double
            ' Excel's PERCENTILE interpolates at position 1 + (count - 1) × p. With 20 returns and
            ' p = 0.05 that is 1.95, between the smallest and second-smallest return.
            VaR = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Percentile, xpresults, p)

            ' calculating CVaR for the portfolio returns series

            Dim CVaR As Double
            CVaR = 0.0

            Dim count As Integer
            count = 0

            Dim i As Integer
            For i = 0 To m
                ' The comparison is inclusive, so ties with the percentile count toward the tail.
                ' In the 20-return example only the smallest return qualifies if the returns are
                ' distinct.
                If presults(i) <= VaR Then
                    count = count + 1
                    CVaR = CVaR + presults(i)
                End If
            Next i

            ' The percentile is never below the smallest return, so at least one return qualifies
            ' and count is never zero.
            CVaR = CVaR / count

            If sIsMissing(Notional) = True Then Notional = 1

            Dim rslt As Double
            rslt = CVaR * Notional

            Return rslt



        End Function

        Public Overloads Shared Function sPortfolio_CVaRHistoricalIndividualAsset(ByVal ReturnsSeries(,) As Double, _
   ByVal SignificanceLevel As Double, _
   Optional ByVal Notional As Object = sMissing) As Object

            ' Generating portfolio returns series
            Dim p As Double
            p = 1 - SignificanceLevel

            Dim m As Integer
            m = UBound(ReturnsSeries, 1)
            ' One single-column Object buffer is refilled for every asset, since the percentile
            ' call takes an Object array.
            Dim presults(m, 0) As Object

            Dim n As Integer
            n = UBound(ReturnsSeries, 2)

            If sIsMissing(Notional) = True Then Notional = 1

            Dim colNumber As Integer

            Dim VaR As Double

            Dim count As Integer

            Dim cvarresults(n) As Double

            Dim i As Integer
            Dim cvar As Double

            For colNumber = 0 To n

                For i = 0 To m
                    presults(i, 0) = ReturnsSeries(i, colNumber)
                Next i

                ' Each asset gets its own percentile at p, computed the same way as for a
                ' portfolio.
                VaR = _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Percentile, presults, p)

                cvar = 0.0

                count = 0

                For i = 0 To m
                    If presults(i, 0) <= VaR Then
                        count = count + 1
                        cvar = cvar + presults(i, 0)
                    End If
                Next i


                cvar = cvar / count

                ' Every asset's tail average is scaled by the same Notional. The Double array is
                ' returned as Object, with one entry per column.
                cvarresults(colNumber) = cvar * Notional
            Next colNumber

            Return cvarresults

        End Function

#End Region

    End Class

End Class
