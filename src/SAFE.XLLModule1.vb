' Provides XLL worksheet functions for Markowitz portfolio selection: each takes asset means and a
' covariance array, with a long-only switch, and returns weight arrays. Cases that allow short
' positions use closed forms built from the inverse covariance and the scalars A = 1'V⁻¹1, B =
' a'V⁻¹1 and C = a'V⁻¹a. Long-only cases hand the problem to an Extreme.Mathematics quadratic or
' nonlinear program. sPortfolio_EfficientFrontierMarkowitz ties the pieces together: it starts
' from the minimum-variance portfolio and uses sPortfolio_Markowitz2 to pick a default end return.
' It then fills the rows in between by calling sPortfolio_Markowitz for each target return. Weight
' vectors go back to the caller through xFromVectorTo1d.
Imports AddinExpress.XL
Imports AddinExpress.MSO
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Optimization


Partial Public Class XLLModule1
    Inherits ADXXLLModule


    Partial Friend Class XLLContainer

#Region "Portfolio"

    ''' <summary>
    ''' Returns the weights whose variance equals TargetStandardDeviation squared, taking the
    ''' candidate with the higher mean. N is the last index of Mean, not the asset count, so N + 1
    ''' is the length of every vector built below.
    ''' </summary>
    Public Shared Function sPortfolio_Markowitz2(TargetStandardDeviation As Double, Mean() As Double, Covariance(,) As Double, LongOnly As Boolean)

        Dim N As Integer
        Dim TargetVariance As Double = Math.Pow(TargetStandardDeviation, 2)
        N = UBound(Mean)

        Dim QuadraticMatrix As Matrix
        QuadraticMatrix = Matrix.Create(Covariance)

        'Vector of zeros
        Dim x0 As Vector
        x0 = Vector.CreateConstant(N + 1, 0.0)

        If LongOnly = False Then

            'Closed-form solutions
            Dim AVector, OneVector As Vector
            Dim Inverse As Matrix
            Dim A, B, C As Double

            AVector = Vector.Create(Mean)
            OneVector = Vector.CreateConstant(N + 1, 1)
            Inverse = QuadraticMatrix.GetInverse

            ' A, B and C are 1'V⁻¹1, a'V⁻¹1 and a'V⁻¹a, the scalars every closed form below is
            ' built from; GetInverse is taken first, so Covariance must be invertible.
            A = Vector.DotProduct(OneVector, Inverse * OneVector)
            B = Vector.DotProduct(AVector, Inverse * OneVector)
            C = Vector.DotProduct(AVector, Inverse * AVector)

            'Solve the second order equation to find the two lagrangian multipliers
            Dim a1 As Double = A ^ 2 - A / TargetVariance
            ' Weights of the form V⁻¹(a − D·1)/(B − A·D) always sum to one, and their variance is
            ' (C − 2BD + AD²)/(B − AD)². Setting that equal to TargetVariance and dividing through
            ' by it gives a1·D² + a2·D + a3 = 0.
            Dim a2 As Double = -2 * B * A + 2 * B / TargetVariance
            Dim a3 As Double = B ^ 2 - C / TargetVariance


            'Compute roots
            Dim Delta As Double
            Dim D1 As Double
            Dim D2 As Double
            ' A negative Delta makes Delta ^ (1 / 2) NaN, so both roots and all weights become
            ' NaN. a1 is zero exactly when TargetVariance equals 1/A, and the roots then divide by
            ' zero.
            Delta = a2 ^ 2 - 4 * a1 * a3
            D1 = (-a2 + Delta ^ (1 / 2)) / (2 * a1)
            D2 = (-a2 - Delta ^ (1 / 2)) / (2 * a1)

            'Generally, there should be two solutions
            'Project on the efficient frontier
            Dim E1 As Double
            Dim E2 As Double
            ' 2E equals B − A·D, the sum of the unscaled weights V⁻¹(a − D·1), so dividing by 2E
            ' below scales each candidate to a budget of one.
            E1 = 1 / 2 * B - 1 / 2 * A * D1
            E2 = 1 / 2 * B - 1 / 2 * A * D2

            'And now find the corresponding weights
            Dim w1, w2 As Vector

            w1 = Inverse * (AVector - D1 * OneVector) / (2 * E1)
            w2 = Inverse * (AVector - D2 * OneVector) / (2 * E2)

            'If there are two solutions, choose the one with the highest mean
            Dim MeanW1, MeanW2 As Double
            MeanW1 = Vector.DotProduct(AVector, w1)
            MeanW2 = Vector.DotProduct(AVector, w2)

            ' Both candidates have the target variance, and the one with the larger mean is kept.
            ' If either mean is NaN, the comparison is false and w2 is returned.
            If MeanW1 >= MeanW2 Then
                Return xFromVectorTo1d(w1)
            Else
                Return xFromVectorTo1d(w2)
            End If

        ElseIf LongOnly Then


            ' The long-only case maximises the mean subject to a budget of one, weights in [0, 1]
            ' and the variance constraint. It starts from the closed-form answer pushed into that
            ' box.
            Dim i As Integer
            Dim AMatrix As Matrix
            Dim bVector, LowerBounds, UpperBounds, x As Vector
            Dim QP As NonlinearProgram


            'Maximize the expected return (minimize its negative)
            'subject to the target variance, with long positions only.
            Dim NegativeMean(N) As Double
            For i = 0 To N
                NegativeMean(i) = -Mean(i)
            Next
            Dim Direction As Vector = Vector.Create(NegativeMean)

            ' The objective is linear, so its gradient is the constant Direction; the callback
            ' copies it into the supplied g and returns g.
            Dim Objective As Func(Of Vector, Double) = Function(w As Vector) Vector.DotProduct(Direction, w)
            Dim ObjectiveGradient As Func(Of Vector, Vector, Vector) = Function(w As Vector, g As Vector)
                                                                           Direction.CopyTo(g)
                                                                           Return g
                                                                       End Function

            'construct A matrix
            Dim rowstring(0, N) As Double
            For i = 0 To N
                rowstring(0, i) = 1
            Next
            ' A single row of ones, with lower and upper row bound both set to bVector = 1, makes
            ' the linear constraint the equality sum(w) = 1.
            AMatrix = Matrix.Create(rowstring)

            bVector = Vector.Create(New Double() {1.0})
            LowerBounds = Vector.CreateConstant(N + 1, 0.0)
            UpperBounds = Vector.CreateConstant(N + 1, 1.0)

            QP = New NonlinearProgram(Objective, ObjectiveGradient, AMatrix, bVector, bVector, LowerBounds, UpperBounds)
            ' The portfolio variance w'Vw is constrained against TargetVariance with the kind
            ' given as ConstraintType 2. Its gradient 2·V·w is the derivative of w'Vw when
            ' Covariance is symmetric.
            QP.AddNonlinearConstraint(Function(w As Vector) Vector.DotProduct(w, QuadraticMatrix * w), CType(2, ConstraintType), TargetVariance,
                                      Function(w As Vector, g As Vector)
                                          Dim Product As Vector = 2 * (QuadraticMatrix * w)
                                          Product.CopyTo(g)
                                          Return g
                                      End Function)

            'Closed-form solutions, used as the starting point
            Dim AVector, OneVector As Vector
            Dim Inverse As Matrix
            Dim A, B, C As Double

            ' This repeats the unrestricted calculation of the other branch to get a start point;
            ' wA and wB correspond to w1 and w2 there.
            AVector = Vector.Create(Mean)
            OneVector = Vector.CreateConstant(N + 1, 1)
            Inverse = QuadraticMatrix.GetInverse

            A = Vector.DotProduct(OneVector, Inverse * OneVector)
            B = Vector.DotProduct(AVector, Inverse * OneVector)
            C = Vector.DotProduct(AVector, Inverse * AVector)

            'Solve the second order equation to find the two lagrangian multipliers
            Dim a1 As Double = A ^ 2 - A / TargetVariance
            Dim a2 As Double = -2 * B * A + 2 * B / TargetVariance
            Dim a3 As Double = B ^ 2 - C / TargetVariance

            Dim Delta As Double
            Dim D1 As Double
            Dim D2 As Double
            Delta = a2 ^ 2 - 4 * a1 * a3
            D1 = (-a2 + Delta ^ (1 / 2)) / (2 * a1)
            D2 = (-a2 - Delta ^ (1 / 2)) / (2 * a1)

            'Generally, there should be two solutions
            'Project on the efficient frontier
            Dim E1 As Double
            Dim E2 As Double
            E1 = 1 / 2 * B - 1 / 2 * A * D1
            E2 = 1 / 2 * B - 1 / 2 * A * D2

            Dim wA, wB As Vector

            wA = Inverse * (AVector - D1 * OneVector) / (2 * E1)
            wB = Inverse * (AVector - D2 * OneVector) / (2 * E2)

            'If there are two solutions, choose the one with the highest mean
            Dim MeanWA, MeanWB As Double
            MeanWA = Vector.DotProduct(AVector, wA)
            MeanWB = Vector.DotProduct(AVector, wB)

            Dim vWeights(N) As Double
            Dim WeightsA As Object = xFromVectorTo1d(wA)
            Dim WeightsB As Object = xFromVectorTo1d(wB)

            If MeanWA >= MeanWB Then
                For i = 0 To N
                    vWeights(i) = WeightsA(i)
                Next
            Else
                'using wB
                For i = 0 To N
                    vWeights(i) = WeightsB(i)
                Next
            End If

            ' S is the total short weight. Negatives are set to zero and the rest divided by 1 +
            ' S; since all weights sum to one, the positives sum to 1 + S, so the result sums to
            ' one again. For example, 1.2 and −0.2 give S = 0.2 and become 1.0 and 0.
            Dim SumOfNegativeWeights As Double = 0
            For i = 0 To N
                If vWeights(i) < 0 Then
                    SumOfNegativeWeights += -vWeights(i)
                End If
            Next
            ' With no short position, the closed-form weights are returned without running the
            ' solver. NaN weights also take this path, since NaN < 0 is false.
            If SumOfNegativeWeights = 0 Then Return vWeights

            For i = 0 To N
                If vWeights(i) < 0 Then
                    vWeights(i) = 0
                End If
                ' This test runs after the clip, so entries just zeroed pass it too and stay zero
                ' after the division.
                If vWeights(i) >= 0 Then
                    vWeights(i) = vWeights(i) / (1 + SumOfNegativeWeights)
                End If
            Next

            'Solve the program
            QP.InitialGuess = Vector.Create(vWeights)
            x = QP.Solve

            ' Any status other than OptimalSolutionFound returns the clipped start point instead
            ' of the solver's vector.
            If QP.SolutionReport.Status = SolutionStatus.OptimalSolutionFound Then
                Return xFromVectorTo1d(x)
            Else
                Return vWeights
            End If

        Else
            Return 0
        End If


    End Function

        ''' <summary>
        ''' Returns minimum-variance weights; n is the last row index of Covariance, so there are n
        ''' + 1 weights.
        ''' </summary>
        Public Shared Function sPortfolio_MarkowitzMinimumVariance(Covariance(,) As Double, LongOnly As Boolean)

            'Variables
            Dim i As Integer, n As Integer
            n = UBound(Covariance)


            Dim CovarianceMatrix As Matrix

            CovarianceMatrix = Matrix.Create(Covariance)


            'Solve the system
            Dim MinimumVariancePortfolio, x0 As Vector

            x0 = Vector.CreateConstant(n + 1, 0.0)

            If LongOnly = False Then


                Dim OneVector As Vector
                Dim Inverse As Matrix
                Dim A As Double

                'Closed form solution
                OneVector = Vector.CreateConstant(n + 1, 1)
                Inverse = CovarianceMatrix.GetInverse

                ' A is 1/(1'V⁻¹1), so Inverse·(A·1) sums to one. For V = diag(0.04, 0.01), V⁻¹1 =
                ' (25, 100), A = 1/125 and the weights are 0.2 and 0.8.
                A = 1.0# / Vector.DotProduct(OneVector, Inverse * OneVector)

                MinimumVariancePortfolio = Inverse * (A * OneVector)

                Return xFromVectorTo1d(MinimumVariancePortfolio)

            Else

                Dim bound As Double, TheWeights As Vector
                bound = -1000.0

                Dim AMatrix As Matrix
                Dim bVector As Vector
                Dim QP As QuadraticProgram

                If LongOnly = True Then
                    Dim rowstring(,) As Double
                    ' Row 0 is the budget row. Row 1 multiplies the same weights by −0.01 and is
                    ' paired with −bound = 1000 in bVector, so on any point meeting the budget
                    ' row, row 1 evaluates to −0.01.
                    ReDim rowstring(1, n)
                    For i = 0 To n
                        rowstring(0, i) = 1
                        rowstring(1, i) = -0.01
                    Next
                    AMatrix = Matrix.Create(rowstring)

                    bVector = Vector.Create(New Double() {1.0, -bound})

                    QP = New QuadraticProgram(x0, CovarianceMatrix, AMatrix, bVector, 1)

                    'Solve the QP

                    TheWeights = QP.Solve

                    Return xFromVectorTo1d(TheWeights)
                Else
                    Return 0
                End If
            End If


        End Function

    ''' <summary>
    ''' Returns the risky-asset weights of the tangency portfolio. The risk-free asset is added as
    ''' one extra variable, variance is minimised over all AssetCount + 1 weights, and the risky
    ''' part is then rescaled.
    ''' </summary>
    Public Shared Function sPortfolio_MarkowitzTangency(RiskFreeRate As Double, Mean() As Double, Covariance(,) As Double, LongOnly As Boolean)


        'This code finds the weights on the investor's risky portfolio: the tangency portfolio
        'on the efficient frontier that is tangent to the line given by the risk free rate.
        Dim i, j As Integer
        Dim AssetCount As Integer
        AssetCount = UBound(Mean) + 1

        'The covariance array gets an extra row and column for the risk free asset,
        'so that the portfolio can be solved together with the risk free weight.
        Dim CovarianceExtra(AssetCount, AssetCount) As Double
        ' Only the top-left AssetCount block is filled. The extra last row and column stay zero,
        ' so the risk-free asset has zero variance and zero covariance with every risky asset.
        For i = 0 To AssetCount - 1
            For j = 0 To AssetCount - 1
                CovarianceExtra(i, j) = Covariance(i, j)
            Next
        Next

        Dim CovarianceArray As Matrix
        CovarianceArray = Matrix.Create(CovarianceExtra)

        Dim sumw As Double 'weight on the risk free asset
        Dim wAhat As Vector, x0 As Vector

        x0 = Vector.CreateConstant(AssetCount + 1, 0.0)

        'Variables
        Dim bound As Double
        ' The required portfolio return is 1.1 times RiskFreeRate; a rate of 0.02 demands at least
        ' 0.022.
        bound = RiskFreeRate * 1.1

        If LongOnly = False Then

            Dim AMatrix As Matrix
            Dim bVector, ub As Vector
            Dim QP As QuadraticProgram

            Dim rowstring(,) As Double
            ReDim rowstring(1, AssetCount)
            For i = 0 To AssetCount
                rowstring(0, i) = 1
                If i < AssetCount Then rowstring(1, i) = -Mean(i)
                If i = AssetCount Then rowstring(1, i) = -RiskFreeRate
            Next

            AMatrix = Matrix.Create(rowstring)

            ' The budget row has lower and upper bound 1, an equality. The return row, the negated
            ' portfolio return with the risk-free weight earning RiskFreeRate, runs from minus
            ' infinity up to −bound, so the portfolio return must reach bound.
            bVector = Vector.Create(New Double() {1.0, Double.NegativeInfinity})
            ub = Vector.Create(New Double() {1.0, (-bound)})

            Dim w0 As Vector
            ' Weight bounds of minus and plus infinity leave every weight free, including a
            ' negative risk-free weight.
            w0 = Vector.CreateConstant(AssetCount + 1, Double.NegativeInfinity)

            Dim w00 As Vector
            w00 = Vector.CreateConstant(AssetCount + 1, Double.PositiveInfinity)

            QP = New QuadraticProgram(x0, CovarianceArray, AMatrix, bVector, ub, w0, w00)
            wAhat = QP.Solve


            'Normalize the weights
            sumw = wAhat(AssetCount)
            ' All AssetCount + 1 weights sum to one, so the risky weights sum to 1 − sumw and this
            ' factor makes them sum to one. For risky weights 0.3 and 0.5 with sumw = 0.2, the
            ' factor 1/0.8 gives 0.375 and 0.625.
            wAhat = wAhat * (1.0# / (1.0# - sumw))

            Dim bTanWeights As Object

            bTanWeights = xFromVectorTo1d(wAhat)
            ' ReDim Preserve keeps indexes 0 to AssetCount − 1 and drops the last entry, the
            ' risk-free weight, leaving one weight per risky asset.
            ReDim Preserve bTanWeights(AssetCount - 1)
            Return bTanWeights

        ElseIf LongOnly = True Then


            'optimal weights on the tangency portfolio
            Dim bTangentialWeights As Object


            Dim AMatrix As Matrix
            Dim bVector, x As Vector
            Dim QP As QuadraticProgram


            Dim rowstring(,) As Double
            ReDim rowstring(1, AssetCount)
            For i = 0 To AssetCount
                rowstring(0, i) = 1
                If i < AssetCount Then rowstring(1, i) = -Mean(i)
                If i = AssetCount Then rowstring(1, i) = -RiskFreeRate
            Next


            'Constraints are listed as individual rows in the matrix.
            AMatrix = Matrix.Create(rowstring)

            ' Unlike the other branch, no upper row bounds or weight bounds are passed. bVector
            ' carries 1 for the budget row and −bound for the return row.
            bVector = Vector.Create(New Double() {1.0, -bound})
            QP = New QuadraticProgram(x0, CovarianceArray, AMatrix, bVector, 1)

            'Solve the QP
            x = QP.Solve

            'weight on the risk free asset
            sumw = (x(AssetCount))

            'Normalize the weights
            x = x * (1.0# / (1.0# - sumw))

            'return weights on tangent portfolio
            bTangentialWeights = xFromVectorTo1d(x)
            ' As in the other branch, the rescaled risk-free weight is dropped so that one weight
            ' per risky asset is returned.
            ReDim Preserve bTangentialWeights(AssetCount - 1)

            Return bTangentialWeights
        Else

            Return 0

        End If

    End Function

        ''' <summary>
        ''' Builds a NumberOfFrontierPoints by N + 1 array with one portfolio per row. Row 0 holds
        ''' the minimum-variance weights, and each later row targets a mean one MeanIncrement higher
        ''' than the row before.
        ''' </summary>
        Public Shared Function sPortfolio_EfficientFrontierMarkowitz(Mean() As Double, Covariance(,) As Double, LongOnly As Boolean, Optional NumberOfFrontierPoints As Object = Nothing, Optional LastPointMean As Object = Nothing)


            If sIsMissing(NumberOfFrontierPoints) Then NumberOfFrontierPoints = 50
            Dim NumberofPoints As Integer
            Dim MinimumVariancePortfolio As Double()
            ' NumberofPoints counts intervals, one fewer than the rows. A single requested point
            ' leaves it at zero: the increment then divides by zero, but the loop never runs and
            ' only row 0 is filled.
            NumberofPoints = NumberOfFrontierPoints - 1

            Dim MeanIncrement As Double
            Dim LastPointMeanCalculated As Double
            Dim N As Integer
            N = UBound(Mean)

            'Compute Minimum Variance Portfolio Performance
            Dim MinimumVariancePortfolioObj As Object
            MinimumVariancePortfolioObj = (sPortfolio_MarkowitzMinimumVariance(Covariance, LongOnly))

            ReDim MinimumVariancePortfolio(N)
            For i As Integer = 0 To N
                MinimumVariancePortfolio(i) = MinimumVariancePortfolioObj(i)
            Next
            Dim MVPerformance As Double = sPortfolio_Mean(Mean, MinimumVariancePortfolio)

            'Compute mean of the last point
            LastPointMeanCalculated = 0.0
            ' An explicit LastPointMean is used unless it is the text DEFAULT in any letter case;
            ' otherwise the end mean is derived from the data.
            If Not sIsMissing(LastPointMean) AndAlso Not UCase(LastPointMean) = "DEFAULT" Then

                LastPointMeanCalculated = LastPointMean

            Else

                'Find the data point with the highest mean
                'Then compute the portfolio that has the same variance

                Dim MaximumMeanP, MaximumMeanVarianceP, ReturnMTheBiggest As Double, iMaximumMeanP As Integer

                MaximumMeanVarianceP = 0.0
                Try
                    'Find the security with the highest variance.
                    Dim cripes As Double

                    ' The loop scans the diagonal of Covariance, so it picks the asset with the
                    ' largest variance, and ties keep the lower index. The frontier portfolio with
                    ' that same standard deviation gives one candidate end mean.
                    iMaximumMeanP = 0
                    MaximumMeanP = Covariance(0, 0)

                    For i As Integer = 1 To N
                        If Covariance(i, i) > MaximumMeanP Then
                            iMaximumMeanP = i
                            MaximumMeanP = Covariance(i, i)
                        End If
                    Next

                    'The standard deviation of portfolio X iMaximumMeanP
                    cripes = (Covariance(iMaximumMeanP, iMaximumMeanP)) ^ (0.5)

                    'Find the portfolio that has the same risk as security X iMaximumMeanP
                    Dim Dstuf() As Double, mnLO As Object()
                    mnLO = sPortfolio_Markowitz2(cripes, Mean, Covariance, LongOnly)

                    ReDim Dstuf(N)
                    For i As Integer = 0 To N
                        Dstuf(i) = mnLO(i)
                    Next
                    MaximumMeanVarianceP = sPortfolio_Mean(Mean, Dstuf)
                Catch ex As Exception
                    ' Any exception while building that portfolio sets this candidate to −100000,
                    ' so the maximum below falls back to the highest single-asset mean.
                    MaximumMeanVarianceP = -100000.0
                End Try

                'Find the data point with the highest mean
                ReturnMTheBiggest = -100000.0
                For i As Integer = 0 To N
                    If Mean(i) > ReturnMTheBiggest Then ReturnMTheBiggest = Mean(i)
                Next
                ' The end mean is the larger candidate. For example, 0.12 from the matched-risk
                ' portfolio against a best asset mean of 0.10 gives 0.12.
                LastPointMeanCalculated = Math.Max(MaximumMeanVarianceP, ReturnMTheBiggest)
            End If

            'Compute mean increment
            MeanIncrement = (LastPointMeanCalculated - MVPerformance) / NumberofPoints

            Dim EfficientFrontier(NumberofPoints, N) As Double

            ' Row 0 copies the minimum-variance weights directly instead of solving again at that
            ' mean.
            For i As Integer = 0 To N
                EfficientFrontier(0, i) = MinimumVariancePortfolioObj(i)
            Next
            Dim TargetReturn
            Dim MeanVariancePortfolio

            'Compute all the stuff in between.
            MeanVariancePortfolio = Nothing
            ' TargetReturn starts at the same value as MVPerformance, so row i targets
            ' MVPerformance + i·MeanIncrement.
            TargetReturn = sPortfolio_Mean(Mean, MinimumVariancePortfolio)
            For i As Integer = 1 To NumberofPoints

                ' The increment divides by NumberofPoints, the number of intervals, so the last
                ' row reaches LastPointMeanCalculated. For example, 50 points, a minimum-variance
                ' mean of 0.04 and a last mean of 0.14 give steps of 0.1 / 49, and the last row
                ' targets 0.14.
                TargetReturn = TargetReturn + MeanIncrement

                ' Each later row is the sPortfolio_Markowitz result for the current target, read
                ' at indexes 0 to N.
                MeanVariancePortfolio = (sPortfolio_Markowitz(TargetReturn, Mean, Covariance, LongOnly))

                For j As Integer = 0 To N
                    EfficientFrontier(i, j) = MeanVariancePortfolio(j)
                Next
            Next

            Return EfficientFrontier

        End Function

    ''' <summary>
    ''' Returns weights that sum to one and have mean TargetReturn with the least variance under the
    ''' chosen LongOnly setting.
    ''' </summary>
    Public Shared Function sPortfolio_MeanVariance(TargetReturn As Double, Mean() As Double, Covariance(,) As Double, LongOnly As Boolean)

        'Covariance matrix
        Dim N As Integer

        N = UBound(Mean)

        Dim CovarianceMatrix As Matrix

        CovarianceMatrix = Matrix.Create(Covariance)

        'Vector of zeros
        Dim x0 As Vector
        x0 = Vector.CreateConstant(N + 1, 0.0)

        If LongOnly = False Then

            'Closed-form solutions
            Dim AVector, OneVector As Vector
            Dim Inverse As Matrix
            Dim A, B, C As Double
            Dim BetaW, LambdaW As Double


            AVector = Vector.Create(Mean)
            OneVector = Vector.CreateConstant(N + 1, 1)
            Inverse = CovarianceMatrix.GetInverse

            A = Vector.DotProduct(OneVector, Inverse * OneVector)
            B = Vector.DotProduct(AVector, Inverse * OneVector)
            C = Vector.DotProduct(AVector, Inverse * AVector)

            'w = V^-1 (Lambda * A + Beta * 1)
            LambdaW = (TargetReturn * A - B) / (A * C - B ^ 2)
            ' These multipliers make both constraints hold exactly: 1'w = λB + βA = 1 and a'w = λC
            ' + βB = TargetReturn. Their shared denominator AC − B² is zero when all means are
            ' equal, since the mean vector is then a multiple of the ones vector.
            BetaW = (C - B * TargetReturn) / (A * C - B ^ 2)

            Dim vWeights As Vector

            vWeights = Inverse * (AVector * LambdaW + BetaW * OneVector)

            Return xFromVectorTo1d(vWeights)

        Else
            If LongOnly = True Then

                'Variables
                Dim i As Integer
                Dim AMatrix As Matrix
                Dim bVector, x As Vector
                Dim QP As QuadraticProgram

                Dim positions(,) As Double
                ' Row 0 is the budget row, and row 1 holds the negated means, paired with
                ' −TargetReturn in bVector. This is the same two-row layout and trailing 1 used by
                ' the long-only minimum-variance and tangency programs.
                ReDim positions(1, N)
                For i = 0 To N
                    positions(0, i) = 1
                    positions(1, i) = -Mean(i)
                Next

                AMatrix = Matrix.Create(positions)
                bVector = Vector.Create(New Double() {1.0, -TargetReturn})

                QP = New QuadraticProgram(x0, CovarianceMatrix, AMatrix, bVector, 1)

                'Solve the QP
                x = QP.Solve

                Return xFromVectorTo1d(x)

            Else
                Return 0
            End If
        End If


    End Function
#End Region

    End Class
End Class
