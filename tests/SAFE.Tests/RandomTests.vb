' Groups 2 and 3: random numbers, quasi-random sequences, simulation results read back, stochastic processes.
<Collection("host")>
Public Class RandomTests
    Implements IDisposable
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    ' Volatile cells left behind would draw again on every later change of the workbook.
    Public Sub Dispose() Implements IDisposable.Dispose
        F.Sheet.Range("AA40:AH2043").ClearContents()
        F.Sheet.Range("Z100").ClearContents()
    End Sub

    Private Function Recalc(address As String) As Object
        F.App.Calculate()
        Return F.Sheet.Range(address).Value2
    End Function

    ' MT19937 seeded with 5489 starts 3499211612, 581869302 (the reference outputs), read as fractions of 2^32;
    ' each recalculation of the volatile cell takes the next one from its sequence.
    <Fact>
    Public Sub MersenneTwisterSequenceAdvances()
        F.Sheet.Range("AA40").Formula = "=sRAND_Uniform_MersenneTwister(5489,50)"
        Assert.Equal(3499211612 / 4294967296.0, CDbl(F.Sheet.Range("AA40").Value2), 12)
        Assert.Equal(581869302 / 4294967296.0, CDbl(Recalc("AA40")), 12)
    End Sub

    ' Halton points are radical inverses of 1, 2 in bases 2 and 3: (1/2, 1/3), (1/4, 2/3).
    ' Faure points in base 2 (two dimensions): (1/2, 1/2), then n = 2 = (0,1) in digits: (1/4, 3/4).
    <Theory>
    <InlineData("sRAND_Uniform_HaltonSequence", 0.5, 1 / 3.0, 0.25, 2 / 3.0)>
    <InlineData("sRAND_Uniform_FaureSequence", 0.5, 0.5, 0.25, 0.75)>
    Public Sub QuasiRandomSequenceAdvances(fn As String, a1 As Double, a2 As Double, b1 As Double, b2 As Double)
        Dim r = F.CalcArray("AA41:AB41", $"={fn}(2,10,50)")
        Assert.Equal({a1, a2}, {CDbl(r(1, 1)), CDbl(r(1, 2))})
        r = CType(Recalc("AA41:AB41"), Object(,))
        Assert.Equal(b1, CDbl(r(1, 1)), 12)
        Assert.Equal(b2, CDbl(r(1, 2)), 12)
    End Sub

    ' A seeded generator restarts when its seed changes, so the same seed gives the same first draw again; without a seed
    ' the slot's generator goes on with its stream, so after seed 7's first draw comes its second.
    <Theory>
    <InlineData("sRAND_Uniform_MersenneTwister")>
    <InlineData("sRAND_Uniform_GFSR")>
    <InlineData("sRAND_Uniform_RanLuxFastest")>
    <InlineData("sRAND_Uniform_RanLuxBalanced")>
    <InlineData("sRAND_Uniform_RanLuxHighQuality")>
    Public Sub SeedRestartsGenerator(fn As String)
        Dim first = CDbl(F.Calc($"={fn}(7,51)"))
        F.Calc($"={fn}(8,51)")
        Assert.Equal(first, CDbl(F.Calc($"={fn}(7,51)")))
        Assert.InRange(first, 0, 1)
        Dim second = CDbl(F.Calc($"={fn}(,51)"))
        F.Calc($"={fn}(8,51)")
        F.Calc($"={fn}(7,51)")
        Assert.Equal(CDbl(F.Calc($"={fn}(7,51)")), second)
    End Sub

    ' Draws without a given uniform are volatile: each recalculation gives a new value.
    <Theory>
    <InlineData("=sRAND_Uniform()")>
    <InlineData("=sRAND_GeometricBrownianMotionProcess(100,0.05,0.2,1)")>
    Public Sub RecalculationDrawsAgain(formula As String)
        Dim a = CDbl(F.Calc(formula)), b = CDbl(Recalc("Z100"))
        Assert.NotEqual(a, b)
    End Sub

    ' A given uniform is turned by the inverse: N(10, 2) at 0.975 is 10 + 2 * 1.95996398454. Correlated uniforms
    ' (0.3, 0.8) with rho = 0.7: z = (Phi^-1(0.3), Phi^-1(0.8)) times the Cholesky factor's transpose, Phi(0.7 z1 + sqrt(0.51) z2).
    <Fact>
    Public Sub GivenUniformIsInverted()
        Assert.Equal(13.9199279691, CDbl(F.Calc("=sRAND_Normal(10,2,0.975)")), 9)
        F.Fill("AA40", {New Object() {1, 0.7, 0.3, 0.8}, New Object() {0.7, 1}})
        Dim u = F.CalcArray("AE40:AF40", "=sRAND_Uniform_Correlated(AA40:AB41,AC40:AD40)")
        Assert.Equal(0.3, CDbl(u(1, 1)), 9)
        Assert.Equal(0.592490982949, CDbl(u(1, 2)), 9)
    End Sub

    ' Antithetic pairs: the draw after u is 1 - u. Seed 6 with dimension 2 after seed 5 with dimension 3 (the same sum)
    ' starts seed 6's stream, as in an unused slot.
    <Fact>
    Public Sub AntitheticPairs()
        Dim r = F.CalcArray("AA43:AB43", "=sRAND_Uniform_Antithetic(2,5,53)")
        Dim u = {CDbl(r(1, 1)), CDbl(r(1, 2))}
        r = CType(Recalc("AA43:AB43"), Object(,))
        Assert.Equal(1 - u(0), CDbl(r(1, 1)), 12)
        Assert.Equal(1 - u(1), CDbl(r(1, 2)), 12)
        F.Calc("=sRAND_Uniform_Antithetic(3,5,54)")
        Dim a = CDbl(F.Calc("=sRAND_Uniform_Antithetic(2,6,54)"))
        Assert.Equal(CDbl(F.Calc("=sRAND_Uniform_Antithetic(2,6,55)")), a)
    End Sub

    ' 2000 draws from N((1, -1), [[1, 0.5], [0.5, 2]]): sample means and covariances within about 4 standard errors; so are
    ' those of 1000 negative-binomial draws (3 successes, p = 0.4): mean 3 * 0.6 / 0.4 = 4.5, variance 4.5 / 0.4 = 11.25.
    <Fact>
    Public Sub MultivariateNormalSample()
        F.Fill("AA44", {New Object() {1, 1, 0.5}, New Object() {-1, 0.5, 2}})
        Dim r = F.CalcArray("AG44:AH2043", "=sRAND_MultivariateNormal(AA44:AA45,AB44:AC45,2000)")
        Dim x = Enumerable.Range(1, 2000).Select(Function(i) CDbl(r(i, 1))).ToArray(), y = Enumerable.Range(1, 2000).Select(Function(i) CDbl(r(i, 2))).ToArray()
        Dim mx = x.Average(), my = y.Average()
        Assert.InRange(mx, 0.9, 1.1)
        Assert.InRange(my, -1.13, -0.87)
        Assert.InRange(x.Select(Function(v) (v - mx) ^ 2).Average(), 0.87, 1.13)
        Assert.InRange(y.Select(Function(v) (v - my) ^ 2).Average(), 1.75, 2.25)
        Assert.InRange(x.Zip(y, Function(a, b) (a - mx) * (b - my)).Average(), 0.35, 0.65)
        F.Sheet.Range("AF100:AF1099").Formula = "=sRAND_NegativeBinomial(3,0.4)"
        Dim nb = CType(F.Sheet.Range("AF100:AF1099").Value2, Object(,)).Cast(Of Object)().Select(Function(v) CDbl(v)).ToArray(), m = nb.Average()
        Assert.InRange(m, 4.08, 4.92)
        Assert.InRange(nb.Select(Function(v) (v - m) ^ 2).Average(), 8.3, 14.2)
    End Sub

    ' A covariance that is not square is refused with #VALUE!; a PERT mode below the minimum with #NUM!.
    <Fact>
    Public Sub NonSquareCovarianceRefused()
        F.Fill("AA44", {New Object() {1, 1}, New Object() {-1, 0.5}})
        Assert.Equal("#VALUE!", F.Calc("=sRAND_MultivariateNormal(AA44:AA45,AB44:AB45)").ToString())
        Assert.Equal("#NUM!", F.Calc("=sRAND_Pert(2,1,4,4,0.5)").ToString())
    End Sub

    ' A finished simulation in slot 99 watching a 2 x 1 range over 3 samples: element (1,1) took 1, 2, 3 and (2,1) took 4, 5, 6.
    <Theory>
    <InlineData("=sGetSimulationDataSelectedElement(99,2,1)", "AA46:AA48", "4,5,6")>
    <InlineData("=sGetSimulationDataSelectedSample(99,2)", "AA46:AA47", "2,5")>
    <InlineData("=sGetSimulationDataFullSample(99)", "AA46:AB48", "1,4,2,5,3,6")>
    <InlineData("=sGetSimulationDataSelectedRow(99,1,2)", "AA46:AA47", "2,3")>
    <InlineData("=sGetSimulationDataSelectedCol(99,1)", "AA46:AB48", "1,4,2,5,3,6")>
    Public Sub SimulationResults(formula As String, block As String, expected As String)
        SAFE.SAFESimulationsGlobals.SimData(98) = New Double(,,) {{{1, 2, 3}}, {{4, 5, 6}}}
        SAFE.SAFESimulationsGlobals.SimSampleSize(98) = 3
        SAFE.SAFESimulationsGlobals.SimRangeHeight(98) = 2
        SAFE.SAFESimulationsGlobals.SimRangeWidth(98) = 1
        F.Sheet.Range("AA46:AB48").ClearContents()
        Assert.Equal(expected, String.Join(",", F.CalcArray(block, formula).Cast(Of Object)()))
    End Sub

    ' Prices 100, 105, 102, 110, 108, 115. GBM: mean log return + s^2/2 and sample sd s of the log returns.
    ' Arithmetic reversion: OLS of the changes on the levels, A + B P: level -A/B, rate -ln(1 + B), residual se.
    ' Geometric reversion: OLS of log returns on log levels; level exp((A + se^2/(2 + B))/-B), rate -ln(1 + B) ln(level)/level,
    ' sigma se sqrt(2 ln(1 + B) / ((1 + B)^2 - 1)), se. With no volatility the steps are 100 e^0.05 and 120 - 20 e^-0.5;
    ' the geometric step to 100 at rate 0.5 takes s^2/2 over the rate times 100/ln 100.
    <Theory>
    <InlineData("=sFIT_GeometricBrownianMotionProcess(AA50:AA55)", "0.0291144024598,0.0482081732656")>
    <InlineData("=sFIT_ArithmeticMeanReversionProcess(AA50:AA55)", "110.368421053,0.818310323514,5.31553402405")>
    <InlineData("=sFIT_GeometricMeanReversionProcess(AA50:AA55)", "110.462375064,0.0367021691563,0.0711316998052,0.0491109748317")>
    <InlineData("=sRAND_GeometricBrownianMotionProcess(100,0.05,0,1)", "105.127109638")>
    <InlineData("=sRAND_ArithmeticMeanReversionProcess(100,120,0.5,0,1)", "107.869386806")>
    <InlineData("=sRAND_GeometricMeanReversionProcess(100,100,0.5,0.2,1,0)", "99.815966291")>
    Public Sub StochasticProcess(formula As String, expected As String)
        F.Fill("AA50", {New Object() {100}, New Object() {105}, New Object() {102}, New Object() {110}, New Object() {108}, New Object() {115}})
        Dim e = expected.Split(","c).Select(Function(s) Double.Parse(s, Globalization.CultureInfo.InvariantCulture)).ToArray()
        Dim r = F.CalcArray("AB50:AE50", formula)
        For i = 0 To e.Length - 1
            Assert.Equal(e(i), CDbl(r(1, i + 1)), 8)
        Next
    End Sub
End Class
