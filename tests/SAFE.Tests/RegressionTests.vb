' Regression: least squares, stepwise selection, logistic regression and the generalised linear models.
<Collection("host")>
Public Class RegressionTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
        ' y = 2, 4, 5, 4, 5 on a constant and x = 1..5 (the models fit no intercept of their own).
        f.Fill("BA50", {New Object() {2, 1, 1, "Y"}, New Object() {4, 1, 2, "C"}, New Object() {5, 1, 3, "X"}, New Object() {4, 1, 4}, New Object() {5, 1, 5}})
        ' A 0/1 response and a count response, each against a 0/1 regressor: x = 0 gives mean 1/4 and 3/2, x = 1 gives 3/4 and 3.
        f.Fill("BA60", {New Object() {1, 0, 1, 0}, New Object() {0, 0, 2, 0}, New Object() {0, 0, 1, 0}, New Object() {0, 0, 2, 0},
                        New Object() {1, 1, 3, 1}, New Object() {1, 1, 4, 1}, New Object() {1, 1, 3, 1}, New Object() {0, 1, 2, 1}})
    End Sub

    ' Least squares by hand: slope 6/10 = 0.6, intercept 4 - 0.6*3 = 2.2, SSE 2.4, s^2 = 0.8, se(C) = sqrt(0.8*(1/5 + 9/10));
    ' uncentred R^2 = 1 - 2.4/86; F = 52.25 on (2, 3) degrees of freedom, P(F > f) = (1 + 2f/3)^(-3/2).
    <Fact>
    Public Sub LeastSquaresModel()
        Dim r = F.CalcArray("BF50:BJ65", "=sMultipleLinearRegression_Model(BA50:BC54,BD50:BD52)")
        Assert.Equal({"C", "X"}, {r(7, 1), r(8, 1)})
        Assert.Equal(2.2, CDbl(r(7, 2)), 10)
        Assert.Equal(0.6, CDbl(r(8, 2)), 10)
        Assert.Equal(Math.Sqrt(0.88), CDbl(r(7, 3)), 10)
        Assert.Equal(1 - 2.4 / 86, CDbl(r(10, 2)), 10)
        Assert.Equal(Math.Pow(1 + 2 * 52.25 / 3, -1.5), CDbl(r(16, 2)), 10)
    End Sub

    ' Fitted 2.2 + 0.6x for x = 1..5, then the out-of-sample row (1, 6): 5.8.
    <Fact>
    Public Sub LeastSquaresPredicted()
        F.Fill("BA56", {New Object() {1, 6}})
        Dim r = F.CalcArray("BL50:BL55", "=sMultipleLinearRegression_Predicted(BA50:BC54,BA56:BB56)")
        Assert.Equal(2.8, CDbl(r(1, 1)), 10)
        Assert.Equal(5.8, CDbl(r(6, 1)), 10)
    End Sub

    ' y = 1 + 2t + 0.1e with e = (1,-1,-1,1,1,-1,-1,1) orthogonal to 1, t and z = (1,1,-1,-1,1,1,-1,-1): both searches keep the
    ' constant (1) and t (2) and leave z out (its coefficient would be 0).
    <Theory>
    <InlineData("sForwardStepwiseRegression_Model")>
    <InlineData("sBackwardStepwiseRegression_Model")>
    Public Sub Stepwise(fn As String)
        Dim e = {1, -1, -1, 1, 1, -1, -1, 1}, z = {1, 1, -1, -1, 1, 1, -1, -1}
        F.Fill("BA70", Enumerable.Range(0, 8).Select(Function(i) New Object() {1 + 2 * (i + 1) + 0.1 * e(i), 1, i + 1, z(i), {"Y", "C", "T", "Z", "", "", "", ""}(i)}).ToArray())
        Dim r = F.CalcArray("BF70:BJ89", "=" & fn & "(BA70:BD77,BE70:BE73,0.05,0.1)")
        Assert.Equal({"C", "T"}, {r(10, 1), r(11, 1)})
        Assert.Equal(1, CDbl(r(10, 2)), 8)
        Assert.Equal(2, CDbl(r(11, 2)), 8)
        Assert.StartsWith("===", CStr(r(12, 1)))
    End Sub

    ' With one 0/1 regressor the fit reproduces the group means m0, m1: C = g(m0), X = g(m1) - g(m0) for the link g:
    ' logit ln(m/(1-m)), probit Phi^-1(m), cloglog ln(-ln(1-m)), log, reciprocal 1/m, reciprocal squared 1/m^2. The negative
    ' binomial takes its fixed k (here 0.5, variance m + k m^2): ln L is the sum of its log probabilities at those means.
    <Theory>
    <InlineData("sLogisticRegression_Model", "BA60:BB67", -1.09861228867, 2.19722457734)>
    <InlineData("sGeneralizedLinearRegression_BinomialLogit_Model", "BA60:BB67", -1.09861228867, 2.19722457734)>
    <InlineData("sGeneralizedLinearRegression_BinomialProbit_Model", "BA60:BB67", -0.674489750196, 1.34897950039)>
    <InlineData("sGeneralizedLinearRegression_BinomialComplementaryLogLog_Model", "BA60:BB67", -1.24589932371, 1.57253358369)>
    <InlineData("sGeneralizedLinearRegression_PoissonLog_Model", "BC60:BD67", 0.405465108108, 0.69314718056)>
    <InlineData("sGeneralizedLinearRegression_NegativeBinomialLog_Model", "BC60:BD67", 0.405465108108, 0.69314718056, ",0.5", -13.9567889442)>
    <InlineData("sGeneralizedLinearRegression_GammaReciprocal_Model", "BC60:BD67", 0.666666666667, -0.333333333333)>
    <InlineData("sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Model", "BC60:BD67", 0.444444444444, -0.333333333333)>
    Public Sub GeneralizedLinearModels(fn As String, data As String, c As Double, x As Double, Optional k As String = "", Optional logLik As Double = 0)
        Dim r = F.CalcArray("BL60:BP73", "=" & fn & "(" & data & ",BD50:BD51" & k & ")")
        Assert.Equal(c, CDbl(r(7, 2)), 5)
        Assert.Equal(x, CDbl(r(8, 2)), 5)
        ' The model comparison's BIC slot (4) takes the table's Bayesian inf. criterion.
        Dim bic = (From i In Enumerable.Range(1, 14) From j In Enumerable.Range(1, 4) Where "Bayesian inf. criterion".Equals(r(i, j)) Select r(i, j + 1)).Single()
        Assert.Equal(CDbl(bic), CDbl(SAFE.SAFEEconometricsGlobals.globalModelComparisonVector(4)), 9)
        ' The log-likelihood sits in row 13 (summary 5, coefficients 4, statistics 4), column 5.
        If k <> "" Then Assert.Equal(logLik, CDbl(r(13, 5)), 9)
    End Sub

    ' Predicted values are the group means in sample (rows 1 and 8), then for the out-of-sample x = 1, 0.
    <Theory>
    <InlineData("sLogisticRegression_Predicted", "BA60:BB67", 0.25, 0.75)>
    <InlineData("sGeneralizedLinearRegression_BinomialLogit_Predicted", "BA60:BB67", 0.25, 0.75)>
    <InlineData("sGeneralizedLinearRegression_BinomialProbit_Predicted", "BA60:BB67", 0.25, 0.75)>
    <InlineData("sGeneralizedLinearRegression_BinomialComplementaryLogLog_Predicted", "BA60:BB67", 0.25, 0.75)>
    <InlineData("sGeneralizedLinearRegression_PoissonLog_Predicted", "BC60:BD67", 1.5, 3)>
    <InlineData("sGeneralizedLinearRegression_NegativeBinomialLog_Predicted", "BC60:BD67,0.5", 1.5, 3)>
    <InlineData("sGeneralizedLinearRegression_GammaReciprocal_Predicted", "BC60:BD67", 1.5, 3)>
    <InlineData("sGeneralizedLinearRegression_InverseGaussianReciprocalSquared_Predicted", "BC60:BD67", 1.5, 3)>
    Public Sub GeneralizedLinearPredicted(fn As String, data As String, m0 As Double, m1 As Double)
        F.Fill("BE60", {New Object() {1}, New Object() {0}})
        Dim r = F.CalcArray("BR60:BR69", "=" & fn & "(" & data & ",BE60:BE61)")
        Assert.Equal({m0, m1, m1, m0}, {1, 8, 9, 10}.Select(Function(i) Math.Round(CDbl(r(i, 1)), 5)).ToArray())
    End Sub

    ' A text cell among the observations cannot be read as a number: the function gives #VALUE!.
    <Fact>
    Public Sub TextInDataIsValueError()
        F.Fill("BA80", {New Object() {1, 1}, New Object() {"x", 2}, New Object() {3, 3}})
        Assert.Equal("#VALUE!", F.Calc("=sMultipleLinearRegression_Model(BA80:BB82,BD50:BD51)").ToString())
    End Sub
End Class
