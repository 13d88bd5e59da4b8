' Optimisation through sIndirectFunctionCall (the objective is another worksheet function run by name) and linear programming.
<Collection("host")>
Public Class OptimizationTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    ' The gamma function's minimum on the positive axis is at x = 1.4616321449683622 (a known constant).
    <Theory>
    <InlineData("sOptimizationUnivariate_Brent")>
    <InlineData("sOptimizationUnivariate_GoldenSection")>
    Public Sub UnivariateMinimum(fn As String)
        Assert.Equal(1.46163214497, CDbl(F.Calc("=" & fn & "(""sGammaFunction"",TRUE,1,2)")), 6)
    End Sub

    ' Maximum of the N(0.5, 1) density (extra arguments 0.5 and 1 passed on to sPDF_Normal): at its mean.
    <Fact>
    Public Sub UnivariateMaximumPassesExtraArguments()
        Assert.Equal(0.5, CDbl(F.Calc("=sOptimizationUnivariate_Brent(""sPDF_Normal"",FALSE,-1,1,0.5,1)")), 6)
    End Sub

    ' The normal log-likelihood of the points (x1, x2) with mean 3, sd 1 is largest where both equal the mean.
    <Fact>
    Public Sub NelderMeadMaximum()
        F.Fill("BA1", {New Object() {1}, New Object() {2}})
        Dim r = F.CalcArray("BB1:BB2", "=sOptimizationMultivariate_NelderMead(""sLOGLIK_Normal"",BA1:BA2,FALSE,3,1)")
        Assert.Equal(3, CDbl(r(1, 1)), 4)
        Assert.Equal(3, CDbl(r(2, 1)), 4)
    End Sub

    ' max 3x + 5y, x <= 4, 2y <= 12, 3x + 2y <= 18, x, y >= 0: optimum (2, 6), value 36, shadow prices 0, 1.5, 1.
    <Fact>
    Public Sub LinearProgramReport()
        F.Fill("BA5", {New Object() {3, 5, "", 0}, New Object() {"RealPos", "RealPos"},
                       New Object() {1, 0, "<=", 4}, New Object() {0, 2, "<=", 12}, New Object() {3, 2, "<=", 18}})
        Dim r = F.CalcArray("BF5:BJ11", "=sOptimization_LinearProgramming(""max"",BA5:BB5,BA6:BB6,BA7:BB9,BC7:BC9,BD7:BD9,FALSE)")
        Assert.Equal(36, CDbl(r(1, 2)), 8)
        Assert.Equal({2.0, 6.0}, {CDbl(r(2, 2)), CDbl(r(2, 3))})
        Assert.Equal({0.0, 1.5, 1.0}, {CDbl(r(5, 5)), CDbl(r(6, 5)), CDbl(r(7, 5))})
    End Sub

    ' Integers: max 5x + 4y, 6x + 4y <= 24, x + 2y <= 6 has the relaxed optimum (3, 1.5) but the integer optimum (4, 0), value 20.
    ' A free variable: min x + y, x >= -2, y >= 1 with x free gives (-2, 1).
    <Theory>
    <InlineData("max", "IntPos", "IntPos", 5, 4, 6, 4, "<=", 24, 1, 2, "<=", 6, 4, 0)>
    <InlineData("min", "Real", "RealPos", 1, 1, 1, 0, ">=", -2, 0, 1, ">=", 1, -2, 1)>
    Public Sub LinearProgramVariableTypes(sense As String, t1 As String, t2 As String, c1 As Double, c2 As Double, a11 As Double, a12 As Double, s1 As String, b1 As Double,
                                          a21 As Double, a22 As Double, s2 As String, b2 As Double, x As Double, y As Double)
        F.Fill("BA15", {New Object() {c1, c2}, New Object() {t1, t2}, New Object() {a11, a12, s1, b1}, New Object() {a21, a22, s2, b2}})
        Dim r = F.CalcArray("BF15:BG15", "=sOptimization_LinearProgramming(""" & sense & """,BA15:BB15,BA16:BB16,BA17:BB18,BC17:BC18,BD17:BD18)")
        Assert.Equal(x, CDbl(r(1, 1)), 8)
        Assert.Equal(y, CDbl(r(1, 2)), 8)
    End Sub

    ' A program without a solution answers with its status: x + y <= -1 has no solution in x, y >= 0; max x + y with x - y >= 0 is unbounded.
    <Theory>
    <InlineData("min", 1, "<=", -1, "Infeasible")>
    <InlineData("max", -1, ">=", 0, "Unbounded")>
    Public Sub LinearProgramStatus(sense As String, a2 As Double, sign As String, rhs As Double, status As String)
        F.Fill("BA20", {New Object() {1, 1, "RealPos", "RealPos", 1, a2, sign, rhs}})
        Assert.Equal(status, F.Calc("=sOptimization_LinearProgramming(""" & sense & """,BA20:BB20,BC20:BD20,BE20:BF20,BG20,BH20)"))
    End Sub
End Class
