' Group 1: univariate distributions (density, distribution function, inverse, log-likelihood, fit, ranking) and special functions.
<Collection("host")>
Public Class DistributionTests
    Private ReadOnly F As HostFixture
    Private Shared ReadOnly Y As Object() = {0.8, 1.3, 2.1, 2.7, 3.2, 1.9, 4.5, 2.2, 3.8, 1.1, 2.9, 5.6, 1.7, 3.3, 2.4, 6.1, 2.0, 3.5, 1.5, 2.6}
    Private Shared ReadOnly X As Object() = {1, 2, 2, 3, 3, 3, 4, 4, 5, 6, 1, 2, 3, 7, 2, 4, 3, 5, 2, 8}

    Public Sub New(f As HostFixture)
        Me.F = f
        f.Fill("AY1", Enumerable.Range(0, 20).Select(Function(i) New Object() {X(i), Y(i)}).ToArray())
        f.Fill("AU1", Enumerable.Range(0, 20).Select(Function(i) New Object() {CDbl(Y(i)) / 100}).ToArray())
    End Sub

    ' The families whose density (probability for discrete ones) at x, distribution function at x and inverse at 0.3
    ' the add-in computes or maps itself, and the Normal. References computed independently (mpmath, 20 digits) from the
    ' textbook formulas: pmf sums for discrete families, the normal-kernel estimate with h = (4 s^5 / 3n)^(1/5) for KernelNormal, bisection
    ' on the distribution function for the inverses (discrete: least k with F(k) >= 0.3). TStudentGeneralized and
    ' TStudentStandardized (standard_dev 1) read standard_dev s as the standard deviation: t scale s * sqrt((v - 2) / v).
    <Theory>
    <InlineData("DiscreteUniform", "1,6", 3, 0.166666666667, 0.5, 2)>
    <InlineData("DiscreteUniform", "1,10", 2.5, 0, 0.2, 3)>
    <InlineData("DiscreteWeighted", "{1,2,3},{0.2,0.3,0.5}", 2, 0.3, 0.5, 2)>
    <InlineData("Normal", "0,2", 1, 0.176032663382, 0.691462461274, -1.04880102542)>
    <InlineData("TStudentGeneralized", "1,2,4", 1.5, 0.245531018869, 0.629239471846, 0.195808782804)>
    <InlineData("TStudentStandardized", "4", 1.5, 0.0805654671401, 0.949404246391, -0.402095608598)>
    <InlineData("Pert", "0,2,4", 1, 0.263671875, 0.103515625, 1.55927340212)>
    <InlineData("KernelNormal", "{0,1,2,3,5}", 1, 0.162924247444, 0.318237446161, 0.887139269497)>
    <InlineData("PiecewiseLinear", "0,4,{1,2,3},{0.1,0.5,0.8}", 1.5, 0.4, 0.3, 1.5)>
    <InlineData("Exponential", "0.5", 2, 0.183939720586, 0.632120558829, 0.713349887877)>
    <InlineData("Burr", "2,3,2", 1, 0.526748971193, 0.20987654321, 1.16023104659)>
    <InlineData("InverseBurr", "2,3,2", 1, 0.0384, 0.008, 2.84612360412)>
    <InlineData("InversePareto", "0.5,2", 1, 0.19245008973, 0.57735026919, 0.197802197802)>
    Public Sub DensityDistributionInverse(family As String, pars As String, x As Double, pdf As Double, cdf As Double, inv As Double)
        Dim p = If(pars = "", "", "," & pars)
        Assert.Equal(pdf, CDbl(F.Calc($"=sPDF_{family}({x}{p})")), 7)
        Assert.Equal(cdf, CDbl(F.Calc($"=sCDF_{family}({x}{p})")), 7)
        Assert.Equal(inv, CDbl(F.Calc($"=sINV_{family}(0.3{p})")), 7)
    End Sub

    ' Sums of log densities over the 20 data points at the given parameters (references: mpmath). A count above the
    ' binomial's trials has zero density, so the sum is the worst score, Single.MinValue.
    <Theory>
    <InlineData("Normal", "AZ1:AZ20,2,1.5", -37.5102950485)>
    <InlineData("Exponential", "AZ1:AZ20,0.5", -41.4629436112)>
    <InlineData("Gamma", "AZ1:AZ20,2,1.5,0", -35.2136715288)>
    <InlineData("Weibull", "AZ1:AZ20,1.5,3,0", -35.1882846981)>
    <InlineData("Poisson", "AY1:AY20,3", -40.3398334946)>
    <InlineData("TStudentGeneralized", "AZ1:AZ20,2,1.5,5", -36.6762040938)>
    <InlineData("TStudentStandardized", "AZ1:AZ20,5", -86.3238442052)>
    <InlineData("InverseGamma", "AZ1:AZ20,0.5,2", -49.9949981016)>
    <InlineData("Binomial", "{5,6,7,4,8,6,5,7,6,3},5,0.7125", -3.4028234663852886E+38)>
    Public Sub LogLikelihood(family As String, args As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc($"=sLOGLIK_{family}({args})")), 7)
    End Sub

    ' Maximum-likelihood fits: normal mean and population sd (2.76, 1.37927517); lognormal the same on the logs;
    ' exponential rate 1/mean; inverse Gaussian mu = mean, lambda = n / sum(1/x - 1/mean); Gumbel solves
    ' beta = mean - sum(x e^(-x/beta)) / sum(e^(-x/beta)), mu = -beta ln(mean(e^(-x/beta))); Poisson: the mean 3.5;
    ' chi-square k solves digamma(k/2) = mean(ln x) - ln 2; Student t on the data / 100 (column AU): location and
    ' standard deviation at the maximum of the log-likelihood (Nelder-Mead), 1/100 of those on the data.
    <Theory>
    <InlineData("Normal", "AZ", 2.76, 1.37927517197, 0.000001)>
    <InlineData("Lognormal", "AZ", 0.890246639777, 0.510742857408, 0.000001)>
    <InlineData("InverseGaussian", "AZ", 2.76, 9.3479386695, 0.00001)>
    <InlineData("Gumbel", "AZ", 2.13540550355, 1.04930208992, 0.00001)>
    <InlineData("Exponential", "AZ", 0.36231884058, 0.36231884058, 0.000001)>
    <InlineData("Poisson", "AY", 3.5, 3.5, 0.001)>
    <InlineData("ChiSquare", "AZ", 3.37129280479, 3.37129280479, 0.000001)>
    <InlineData("TStudentGeneralized", "AU", 0.0260777714321, 0.0140629106982, 0.000001)>
    Public Sub Fit(family As String, col As String, p1 As Double, p2 As Double, tol As Double)
        Dim r = F.CalcArray("AA30:AB30", $"=sFIT_{family}({col}1:{col}20)")
        Assert.InRange(CDbl(r(1, 1)), p1 - tol, p1 + tol)
        Assert.InRange(CDbl(r(1, 2)), p2 - tol, p2 + tol)
    End Sub

    ' Ranked by AIC = 2k - 2 ln L at the fitted parameters (lognormal: 4 - 2(-32.7459...) = 69.4918); a one-parameter fit
    ' (Exponential: 2 - 2(-40.3046...) = 82.6092) is ranked too, Burr (fitted with positive parameters) among them;
    ' LogLogistic, Pert and Weibull, whose fits leave a zero density (AIC 6.8E+38 each; Weibull keeps its starting guess
    ' 5, 7, 8), follow in turn, and a name it does not know comes last with no AIC.
    <Fact>
    Public Sub RankDistributions()
        F.Fill("AX1", {New Object() {"Normal"}, New Object() {"Lognormal"}, New Object() {"Exponential"}, New Object() {"Nonesuch"}, New Object() {"Burr"}, New Object() {"Loglogistic"}, New Object() {"Pert"}, New Object() {"Weibull"}})
        Dim r = F.CalcArray("AA31:AG39", "=sRankDistributions(AZ1:AZ20,AX1:AX8)")
        Assert.Equal({"Lognormal", "Burr", "Normal", "Exponential", "Loglogistic", "Pert", "Weibull"}, Enumerable.Range(2, 7).Select(Function(i) r(i, 2)))
        Assert.Equal(69.4918457233, CDbl(r(2, 3)), 7)
        Assert.Equal(82.6092271892, CDbl(r(5, 3)), 7)
        Assert.Equal(8, CDbl(r(8, 6)))
        Assert.Equal("*", r(9, 3))
    End Sub

    ' Arguments the functions refuse themselves.
    <Theory>
    <InlineData("=sLOGLIK_Normal(AZ1:AZ20,0,-1)", "#VALUE!")>
    <InlineData("=sCDF_TStudentGeneralized(1,0,1,2)", "#VALUE!")>
    <InlineData("=sPDF_Pert(1,2,0,4)", "#NUM!")>
    <InlineData("=sINV_Pert(1,0,2,4)", "#NUM!")>
    <InlineData("=sPDF_DiscreteWeighted(2,{1,2,3},{0.2,0.3,0.4})", "#NUM!")>
    <InlineData("=sRAND_Beta(0,3)", "#VALUE!")>
    Public Sub RefusedArguments(formula As String, expected As String)
        Assert.Equal(expected, F.Calc(formula).ToString())
    End Sub

    ' Special functions (references: mpmath): the upper incomplete gamma Gamma(2, 1.5) = 2.5 e^-1.5, 17 mod 5.
    <Theory>
    <InlineData("=sIncompleteGamma(2,1.5)", 0.557825400371)>
    <InlineData("=sRemainder(17,5)", 2)>
    Public Sub SpecialFunction(formula As String, expected As Double)
        Assert.Equal(expected, CDbl(F.Calc(formula)), 9)
    End Sub
End Class
