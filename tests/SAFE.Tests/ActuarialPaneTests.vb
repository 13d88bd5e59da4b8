' Actuarial tab jobs, behind the licence check: the module's routines and the table form, called as the task pane calls them.
Imports Microsoft.Office.Interop.Excel

<Collection("host")>
Public Class ActuarialPaneTests
    Inherits PaneTest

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
        Pane.Addin(F).cActuarialRefreshTableList(list, category, value)
        Assert.Equal(expected, String.Join("|", list.Items.Cast(Of String)().Take(2)))
    End Sub

    <Fact>
    Public Sub ViewTableShowsItsQx()
        SAFE.SAFEActuarialGlobals.globalActuarialSelectedTableNumber = 2
        SAFE.SAFEActuarialGlobals.globalActuarialFormActuarialTableNewTrueViewFalse = False
        Using form As New SAFE.FormActuarialTable()
            Dim grid = Pane.Field(Of DataGridView)(form, "DataGridViewActuarialTable")
            Assert.Equal("Actuarial table (2) Makeham F", form.Text)
            Assert.Equal(131, grid.Rows.Count)
            Assert.Equal(Qx(60, True), CDbl(grid.Rows(60).Cells(1).Value), 8)
        End Using
    End Sub

    <Fact>
    Public Sub NewTableIsStoredAndListed()
        Pane.OnNewSheet(F, "ActNew", Sub(a) F.Fill("B2", {New Object() {0.125}, New Object() {0.25}, New Object() {0.5}}))
        SAFE.SAFEActuarialGlobals.globalActuarialFormActuarialTableNewTrueViewFalse = True
        Using form As New SAFE.FormActuarialTable()
            form.Show()
            Pane.Field(Of Dictionary(Of String, TextBox))(form, "TextBoxFields")("TableName").Text = "Test table"
            Pane.Field(Of TextBox)(form, "TextBoxQx").Text = "'ActNew'!B2:B4"
            Pane.Click(form, "Load qx")
            Dim said = Pane.Messages(Sub() Pane.Click(form, "Save table"))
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
        Dim ws = Pane.OnNewSheet(F, "ActTable", Sub(a) Pane.ClickPane(F, "ButtonActuarialTable", "ComboBoxActuarialTable", "Full standard table", a))
        Assert.Equal("Makeham M", ws.Range("D2").Value2)
        Assert.Equal(30.0, ws.Range("B35").Value2)
        Assert.Equal(Qx(30), CDbl(ws.Range("E35").Value2), 8)
        Assert.Equal(1 - CDbl(ws.Range("E35").Value2), CDbl(ws.Range("F35").Value2), 12)
        Assert.Equal(CDbl(ws.Range("F35").Value2), CDbl(ws.Range("C36").Value2) / CDbl(ws.Range("C35").Value2), 10)
    End Sub

    ' An item that matches no layout writes nothing.
    <Fact>
    Public Sub UnknownTableLayoutWritesNothing()
        Dim ws = Pane.OnNewSheet(F, "ActNone", Sub(a) Pane.Addin(F).cActuarialTable("No such layout", a))
        Assert.Null(ws.Range("B2").Value2)
    End Sub

    ' 3p30 = (1 - q30)(1 - q31)(1 - q32) = exp(-(3A + B c^30 (c^3-1)/ln c)) for Makeham M.
    <Fact>
    Public Sub CommonOperationSurvival()
        Dim ws = Pane.OnNewSheet(F, "ActOps", Sub(a) Pane.Addin(F).cActuarialCommonOperations("npx (value)", a))
        Assert.StartsWith("=sActuarialnpxValue(", CStr(ws.Range("C6").Formula))
        Assert.Equal(Math.Exp(-(0.0015 + 0.00003 * 1.1 ^ 30 * 0.331 / Math.Log(1.1))), CDbl(ws.Range("C6").Value2), 7)
    End Sub

    ' Net salary = (gross salary - social security) x purchasing-power factor: (100000 - 30000) (1+j)(1-(1+j)^-12)/(12j), j = 1.05^(1/12) - 1
    ' (no growth, 5% inflation); the row after retirement keeps it.
    <Fact>
    Public Sub FinancialProjectedNetSalary()
        Dim ws = Pane.OnNewSheet(F, "ActFin", Sub(a) Pane.Addin(F).cActuarialFinancial("Projected net salary (adjusted growth)", a))
        Dim j = 1.05 ^ (1 / 12) - 1, k = (1 + j) * (1 - (1 + j) ^ -12) / (12 * j)
        Assert.Equal(70000 * k, CDbl(ws.Range("C17").Value2), 6)
        Assert.Equal(70000 * k, CDbl(ws.Range("C50").Value2), 6)
    End Sub

    ' Life annuity-immediate and whole-life assurance at 30, 5%: sums of v^k kp30 and v^k (k-1)p30 q(29+k), k = 1..100.
    <Theory>
    <InlineData("Annuity (liability)", "C9")>
    <InlineData("Assurance (liability)", "C7")>
    Public Sub ProductLiability(item As String, cell As String)
        Dim ws = Pane.OnNewSheet(F, "ActProd" & cell, Sub(a) Pane.Addin(F).cActuarialProducts(item, a))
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
        Dim ws = Pane.OnNewSheet(F, "ActSim", Sub(a) Pane.Addin(F).cInsertSimulations_ActuarialRandomVariable("Life and dead binary vector", a))
        Dim v = Enumerable.Range(6, 131).Select(Function(r) CDbl(ws.Range("C" & r).Value2)).ToList()
        Assert.All(v, Sub(x) Assert.Contains(x, {0.0, 1.0}))
        Assert.Equal(v.OrderBy(Function(x) x), v)
        Assert.Equal(1.0, v.Last())
    End Sub
End Class

' A test of jobs that write to the workbook: the sheets it adds (its own and the reports') are deleted after it.
Public MustInherit Class PaneTest
    Implements IDisposable
    Protected ReadOnly F As HostFixture
    Private ReadOnly Before As List(Of Worksheet)

    Protected Sub New(f As HostFixture)
        Me.F = f
        Before = f.App.ActiveWorkbook.Worksheets.Cast(Of Worksheet)().ToList()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each ws In F.App.ActiveWorkbook.Worksheets.Cast(Of Worksheet)().Except(Before).ToList()
            ws.Delete()
        Next
    End Sub
End Class

' Drives the add-in's jobs from a test: its module, a worksheet of the test's own, form controls, buttons and message boxes.
Friend Module Pane
    Function Addin(f As HostFixture) As SAFE.AddinModule
        Return CType(f.Host.Addin, SAFE.AddinModule)
    End Function

    ' Runs the job on a new worksheet (its top-left address 'name'!B2) and returns the sheet active after it (a report's own
    ' sheet, if it makes one); the sheet active before is active again afterwards.
    Function OnNewSheet(f As HostFixture, name As String, job As Action(Of String)) As Worksheet
        Dim was = f.Sheet
        Dim ws = CType(f.App.ActiveWorkbook.Worksheets.Add(), Worksheet)
        ws.Name = name
        ws.Activate()
        job("'" & name & "'!B2")
        OnNewSheet = f.Sheet
        was.Activate()
    End Function

    Private TheTaskPane As SAFE.SAFETaskPane

    ' Picks the item in the task pane's combo box, answers the pane's range input box with the address and clicks the button
    ' (the pane is created and shown here: the licence check leaves the add-in's own pane disabled).
    Sub ClickPane(f As HostFixture, button As String, combo As String, item As String, answer As String)
        If TheTaskPane Is Nothing Then TheTaskPane = New SAFE.SAFETaskPane() : TheTaskPane.Show()
        CType(TheTaskPane.Controls.Find(combo, True)(0), ComboBox).SelectedItem = item
        f.App.InputBoxAnswers.Enqueue(answer)
        Dim b = CType(TheTaskPane.Controls.Find(button, True)(0), Button), tab As Control = b
        Do Until TypeOf tab Is TabPage
            tab = tab.Parent
        Loop
        CType(tab.Parent, TabControl).SelectedTab = CType(tab, TabPage)
        b.PerformClick()
    End Sub

    Function Field(Of T)(form As Object, name As String) As T
        Return CType(form.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), T)
    End Function

    ' Shows the form, sets its fields (text boxes, combo items, check boxes) and clicks the button of that caption.
    Sub Run(form As Form, button As String, ParamArray fields() As Object)
        form.Show()
        For i = 0 To fields.Length - 1 Step 2
            Dim c = Field(Of Control)(form, CStr(fields(i)))
            If TypeOf c Is ComboBox Then
                DirectCast(c, ComboBox).SelectedItem = fields(i + 1)
            ElseIf TypeOf c Is CheckBox Then
                DirectCast(c, CheckBox).Checked = CBool(fields(i + 1))
            Else
                c.Text = CStr(fields(i + 1))
            End If
        Next
        Click(form, button)
    End Sub

    Sub Click(form As Form, caption As String)
        form.Controls.OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
    End Sub

    ' The text of each message box shown while the action runs; each is closed as soon as it shows (Mono's message box form).
    Function Messages(action As Action) As List(Of String)
        Dim said As New List(Of String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each m In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       said.Add(CStr(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
                                       m.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return said
    End Function

    ' The values of a chart's series by name (the chart of the sheet's first chart object).
    Function ChartSeries(ws As Worksheet) As Dictionary(Of String, Double())
        Dim d As New Dictionary(Of String, Double())
        For Each s As Object In CType(ws.ChartObjects(1), Object).Chart.SeriesCollection
            Dim l As New List(Of Double)
            For Each v In CType(s.Values, IEnumerable)
                l.Add(CDbl(v))
            Next
            d(CStr(s.Name)) = l.ToArray()
        Next
        Return d
    End Function
End Module
