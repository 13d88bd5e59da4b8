' Actuarial tab jobs, behind the licence check: the module's routines and the table form, called as the task pane calls them.

<Collection("host")>
Public Class ActuarialPaneTests
    Inherits PaneDriver

    Public Sub New(f As HostFixture)
        MyBase.New(f)
        SAFE.SAFEActuarialGlobals.globalActuarialSelectedTableNumber = 1
    End Sub

    ' The seed tables are Gompertz-Makeham: qx = 1 - exp(-(A + B c^x (c-1)/ln c)), c = 1.1; M: A=0.0005 B=0.00003, F: A=0.0004 B=0.00002.
    Private Shared Function Qx(x As Integer, Optional female As Boolean = False) As Double
        Return 1 - Math.Exp(-(If(female, 0.0004, 0.0005) + If(female, 0.00002, 0.00003) * 1.1 ^ x * 0.1 / Math.Log(1.1)))
    End Function

    ' The list of stored tables, all or filtered by a column; a category that is not a column leaves the list empty.
    <Theory>
    <InlineData("None", "", "(1) Makeham M|(2) Makeham F")>
    <InlineData("Name", "makeham f", "(2) Makeham F")>
    <InlineData("Sex", "M", "")>
    Public Sub TableListRefreshAndFilter(category As String, value As String, expected As String)
        Dim list As New ComboBox
        AddIn.cActuarialRefreshTableList(list, category, value)
        Assert.Equal(expected, String.Join("|", list.Items.Cast(Of String)().Take(2)))
    End Sub

    <Fact>
    Public Sub ViewTableShowsItsQx()
        SAFE.SAFEActuarialGlobals.globalActuarialSelectedTableNumber = 2
        SAFE.SAFEActuarialGlobals.globalActuarialFormActuarialTableNewTrueViewFalse = False
        Using form As New SAFE.FormActuarialTable()
            Dim grid = Field(Of DataGridView)(form, "DataGridViewActuarialTable")
            Assert.Equal("Actuarial table (2) Makeham F", form.Text)
            Assert.Equal(131, grid.Rows.Count)
            Assert.Equal(Qx(60, True), CDbl(grid.Rows(60).Cells(1).Value), 8)
        End Using
    End Sub

    <Fact>
    Public Sub NewTableIsStoredAndListed()
        OnNewSheet("ActNew", Sub(a) F.Fill("B2", {New Object() {0.125}, New Object() {0.25}, New Object() {0.5}}))
        SAFE.SAFEActuarialGlobals.globalActuarialFormActuarialTableNewTrueViewFalse = True
        Using form As New SAFE.FormActuarialTable()
            form.Show()
            Field(Of Dictionary(Of String, TextBox))(form, "TextBoxFields")("TableName").Text = "Test table"
            Field(Of TextBox)(form, "TextBoxQx").Text = "'ActNew'!B2:B4"
            Press(form, "Load qx")
            Dim said = Messages(Sub() Press(form, "Save table"))
            Dim n = SAFE.SAFEActuarialGlobals.globalActuarialSelectedTableNumber
            Try
                Assert.Equal({"Table (" & n & ") Test table saved."}, said)
                Assert.Equal("Test table", F.Calc("=sActuarialTableName(" & n & ")"))
                Assert.Equal(0.25, CDbl(F.Calc("=sActuarialqxValue(" & n & ",1)")), 12)
            Finally
                DropTable(n)
            End Try
        End Using
    End Sub

    ' Takes a stored table out again, so that the database holds the seed tables only.
    Private Shared Sub DropTable(n As Integer)
        Dim settings = GetType(SAFE.AddinModule).Assembly.GetType("SAFE.My.MySettings").GetProperty("Default").GetValue(Nothing)
        For Each t In {"ActuarialTableNames", "ActuarialTableValues"}
            Using cn As New SqlClient.SqlConnection(CStr(CallByName(settings, "SAFEdbConnectionString", CallType.Get))), cmd As New SqlClient.SqlCommand("Delete from " & t & " Where TableNumber = @n", cn)
                cmd.Parameters.AddWithValue("@n", n)
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    ' Through the task pane's button and its range input box. Full standard table at B2: number, name, headings at row 4, ages
    ' from row 5: age 30 is row 35 (lx, dx, qx, px in C..F).
    <Fact>
    Public Sub WriteFullStandardTable()
        Dim ws = OnNewSheet("ActTable", Sub(a)
                                            F.App.InputBoxAnswers.Enqueue(a)
                                            Choose("ComboBoxActuarialTable", "Full standard table", "ButtonActuarialTable")
                                        End Sub)
        Assert.Equal("Makeham M", ws.Range("D2").Value2)
        Assert.Equal(30.0, ws.Range("B35").Value2)
        Assert.Equal(Qx(30), CDbl(ws.Range("E35").Value2), 8)
        Assert.Equal(1 - CDbl(ws.Range("E35").Value2), CDbl(ws.Range("F35").Value2), 12)
        Assert.Equal(CDbl(ws.Range("F35").Value2), CDbl(ws.Range("C36").Value2) / CDbl(ws.Range("C35").Value2), 10)
        ' The generational layouts (age 30, qx from C8 or C9) read the seeded improvement scales, 1% a year: age 31 is a year on.
        For Each g In {"Generational-1d (qx vector)|C39", "Generational-2d (qx vector)|C40"}
            Dim wg = OnNewSheet("Act" & g.Substring(0, 15), Sub(a) AddIn.cActuarialTable(g.Split("|"c)(0), a))
            Assert.Equal(0.99 * CDbl(F.Calc("=sActuarialqxValue(1,31)")), CDbl(wg.Range(g.Split("|"c)(1)).Value2), 12)
        Next
    End Sub

    ' An item that matches no layout writes nothing.
    <Fact>
    Public Sub UnknownTableLayoutWritesNothing()
        Dim ws = OnNewSheet("ActNone", Sub(a) AddIn.cActuarialTable("No such layout", a))
        Assert.Null(ws.Range("B2").Value2)
    End Sub

    ' 3p30 = (1 - q30)(1 - q31)(1 - q32) = exp(-(3A + B c^30 (c^3-1)/ln c)) for Makeham M.
    <Fact>
    Public Sub CommonOperationSurvival()
        Dim ws = OnNewSheet("ActOps", Sub(a) AddIn.cActuarialCommonOperations("npx (value)", a))
        Assert.StartsWith("=sActuarialnpxValue(", CStr(ws.Range("C6").Formula))
        Assert.Equal(Math.Exp(-(0.0015 + 0.00003 * 1.1 ^ 30 * 0.331 / Math.Log(1.1))), CDbl(ws.Range("C6").Value2), 7)
    End Sub

    ' Net salary = (gross salary - social security) x purchasing-power factor: (100000 - 30000) (1+j)(1-(1+j)^-12)/(12j), j = 1.05^(1/12) - 1
    ' (no growth, 5% inflation); the row after retirement keeps it.
    <Fact>
    Public Sub FinancialProjectedNetSalary()
        Dim ws = OnNewSheet("ActFin", Sub(a) AddIn.cActuarialFinancial("Projected net salary (adjusted growth)", a))
        Dim j = 1.05 ^ (1 / 12) - 1, k = (1 + j) * (1 - (1 + j) ^ -12) / (12 * j)
        Assert.Equal(70000 * k, CDbl(ws.Range("C17").Value2), 6)
        Assert.Equal(70000 * k, CDbl(ws.Range("C50").Value2), 6)
    End Sub

    ' Life annuity-immediate and whole-life assurance at 30, 5%: sums of v^k kp30 and v^k (k-1)p30 q(29+k), k = 1..100.
    <Theory>
    <InlineData("Annuity (liability)", "C9")>
    <InlineData("Assurance (liability)", "C7")>
    Public Sub ProductLiability(item As String, cell As String)
        Dim ws = OnNewSheet("ActProd" & cell, Sub(a) AddIn.cActuarialProducts(item, a))
        Dim p = 1.0, annuity = 0.0, assurance = 0.0
        For k = 1 To 100
            assurance += p * Qx(29 + k) * 1.05 ^ -k
            p *= 1 - Qx(29 + k)
            annuity += p * 1.05 ^ -k
        Next
        Assert.Equal(If(cell = "C9", annuity, assurance), CDbl(ws.Range(cell).Value2), 6)
    End Sub

    ' A simulated life from birth: 0 while alive, then 1 (dead) for good.
    <Fact>
    Public Sub SimulationLifeVector()
        Dim ws = OnNewSheet("ActSim", Sub(a) AddIn.cInsertSimulations_ActuarialRandomVariable("Life and dead binary vector", a))
        Dim v = Enumerable.Range(6, 131).Select(Function(r) CDbl(ws.Range("C" & r).Value2)).ToList()
        Assert.All(v, Sub(x) Assert.Contains(x, {0.0, 1.0}))
        Assert.Equal(v.OrderBy(Function(x) x), v)
        Assert.Equal(1.0, v.Last())
    End Sub
End Class
