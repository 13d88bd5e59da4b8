' Life tables from the database (seeded tables 1 "Makeham M" and 2 "Makeham F", ages 0-130) and from a range, and the
' life-table products built on them (area CA60:CZ200).
<Collection("host")>
Public Class ActuarialTests
    Private ReadOnly F As HostFixture

    Public Sub New(f As HostFixture)
        Me.F = f
    End Sub

    ' The seed: qx = 1 - exp(-(A + B c^x (c-1)/ln c)), c = 1.1, table 1 A = 0.0005, B = 0.00003, table 2 A = 0.0004, B = 0.00002,
    ' to 8 decimals, closed by q130 = 1: q0 = 0.00053133, q60 = 0.01003325 (table 1), q60 = 0.00676628 (table 2).
    <Fact>
    Public Sub StoredTables()
        Dim l = F.CalcArray("CA60:CB61", "=sActuarialTablesList()")
        Assert.Equal({"1", "Makeham M", "2", "Makeham F"}, {CStr(l(1, 1)), CStr(l(1, 2)), CStr(l(2, 1)), CStr(l(2, 2))})
        Assert.Equal("Makeham F", F.Calc("=sActuarialTableName(2)"))
        Dim q = F.CalcArray("CC60:CC190", "=sActuarialqxVector(1)")
        Assert.Equal({0.00053133, 0.01003325, 1}, {CDbl(q(1, 1)), CDbl(q(61, 1)), CDbl(q(131, 1))})
        Assert.Equal(0.00676628, CDbl(F.Calc("=sActuarialqxValue(""makeham f"",60)")), 10)
    End Sub

    ' Asking for a table that is not stored leaves the tables read before intact.
    <Fact>
    Public Sub MissingTableKeepsBufferedTable()
        F.Calc("=sActuarialqxValue(1,60)")
        F.Calc("=sActuarialqxValue(7,60)")
        Assert.Equal(0.01003325, CDbl(F.Calc("=sActuarialqxValue(1,60)")), 10)
    End Sub

    ' A table typed into CD60:CD190: qx = 1% up to 129, q130 = 1. Then 10p60 = 0.99^10; e60 = sum of kp60 for k = 1..70
    ' + 1/2 = 99 (1 - 0.99^70) + 0.5; omega = 131; l60 = 1000 * 0.99^60, d60 = l60 / 100. With flat 3% forwards:
    ' forecast row 10 from age 60 is 10p60 again; a flat-rate vector holds the rate at each of the 131 ages;
    ' annuity sum (0.99/1.03)^t and assurance sum 0.99^(t-1) 0.01 / 1.03^t for t = 1..5; annuities certain
    ' (1 - 1.03^-5)/0.03 and (1.03^5 - 1)/0.03.
    <Theory>
    <InlineData("sActuarialqxValue(CD60:CD190,60)", 0.01)>
    <InlineData("sActuarialnpxValue(10,CD60:CD190,60)", 0.904382075009)>
    <InlineData("sActuarialexValue(CD60:CD190,60)", 50.51097269958)>
    <InlineData("sActuarialOmegaValue(CD60:CD190)", 131)>
    <InlineData("sActuariallxValue(CD60:CD190,60,1000)", 547.15664239076)>
    <InlineData("sActuarialdxValue(CD60:CD190,60,1000)", 5.47156642391)>
    <InlineData("sActuarialAnnuityLiability(CE60:CE64,CD60:CD190,60,5)", 4.446773820085)>
    <InlineData("sActuarialAssuranceLiability(CE60:CE64,CD60:CD190,60,5)", 0.044916907274)>
    <InlineData("sActuarialAnnuityCertainPresentValue(CE60:CE64,5)", 4.579707187195)>
    <InlineData("sActuarialAnnuityCertainFutureValue(CE60:CE64,5)", 5.30913581)>
    <InlineData("sMxGetElement(sActuarialnpxForecastVector(CD60:CD190,60),10,1)", 0.904382075009)>
    <InlineData("sMxGetElement(sActuarialFlatRateVector(0.03),131,1)", 0.03)>
    Public Sub TableFromRange(formula As String, expected As Double)
        F.Fill("CD60", Enumerable.Range(0, 131).Select(Function(x) New Object() {If(x = 130, 1, 0.01), If(x < 5, 0.03, "")}).ToArray())
        Assert.Equal(expected, CDbl(F.Calc("=" & formula)), 9)
    End Sub

    ' A table typed into CG60:CG190 with qx = 1% at every age, 130 included: a simulated person may outlive it and then
    ' counts at no age, so 50 people give between 1 and 49 deaths (each outlives it with chance 0.99^131).
    <Fact>
    Public Sub RandomPopulationOutlivingTheTable()
        F.Fill("CG60", Enumerable.Range(0, 131).Select(Function(x) New Object() {0.01}).ToArray())
        Dim d = F.CalcArray("CH60:CH190", "=sActuarialRANDqxVectorPopulation(CG60:CG190,50,0)")
        F.Sheet.Range("CH60:CH190").ClearContents()
        Assert.InRange(Enumerable.Range(1, 131).Sum(Function(i) CDbl(d(i, 1))), 1.0, 49.0)
    End Sub

    ' Random pension cash flows with the extra contribution and the conversion factors left out take them as 0 and 1, as
    ' sActuarialCashFlows does: every flow is a number, and the normal-life benefits (column 7) stay on the salary's scale.
    <Fact>
    Public Sub RandomCashFlowsWithoutOptionalFactors()
        Dim cf = F.CalcArray("CI60:CU190", "=sActuarialRANDCashFlows(0.05,0,0.1,0.1,1000,30,65,sActuarialFlatRateVector(0.02),sActuarialFlatRateVector(0.01)," &
                             "sMxElemMult(sActuarialqxVector(1),sActuarialDummyVector(65,1)),1,1,300,sActuarialFlatRateVector(0.01),TRUE,sActuarialFlatRateVector(0.03),1,0.02,0.5)")
        F.Sheet.Range("CI60:CU190").ClearContents()
        For i = 1 To 131
            Assert.IsType(Of Double)(cf(i, 1))
            Assert.InRange(CDbl(cf(i, 7)), -10000.0, 0.0)
        Next
    End Sub

    ' A table name that is not stored, and a range one age short of a table: #VALUE!.
    <Theory>
    <InlineData("sActuarialqxValue(""no such table"",60)")>
    <InlineData("sActuarialqxValue(CF60:CF189,60)")>
    Public Sub BadTablesAreValueErrors(formula As String)
        Assert.Equal("#VALUE!", F.Calc("=" & formula).ToString())
    End Sub
End Class
