' Simulation tab of the task pane: add cells, run (the number of runs answered in VB's InputBox), stop, freeze, clear,
' plots and summary, a result node dropped on the sheet, templates inserted and a distribution fitted.
Imports SAFE.SAFESimulationsGlobals

<Collection("host")>
Public Class SimulationTests
    Inherits PaneDriver

    Public Sub New(f As HostFixture)
        MyBase.New(f)
        Array.Clear(SimLoaded, 0, SimLoaded.Length)
        Array.Clear(SimFreezed, 0, SimFreezed.Length)
        Array.Clear(SimDatatmp, 0, SimDatatmp.Length)
        Sheet.Range("A1").Formula = "=sRAND_Uniform()"
        Sheet.Range("B1").Formula = "=A1*2"
    End Sub

    ''' <summary>Adds the range as a simulation and runs it n times; gives its slot.</summary>
    Private Function AddAndRun(range As String, runs As Integer) As Integer
        Sheet.Range(range).Select()
        Click("BtnNewSimulation")
        Dim slot = Array.IndexOf(SimRangeSource, Sheet.Range(range).Address)
        AnswerNextDialog(CStr(runs))
        Click("BtnStartSimulation")
        Return slot
    End Function

    Private Declare Function XOpenDisplay Lib "libX11" (name As IntPtr) As IntPtr
    Private Declare Function XSetInputFocus Lib "libX11" (d As IntPtr, w As IntPtr, revertTo As Integer, time As IntPtr) As Integer
    Private Declare Function XSync Lib "libX11" (d As IntPtr, discard As Boolean) As Integer

    Private Function Points(chart As String) As List(Of DataPoint)
        Return Ctl(Of Chart)(chart).Series(0).Points.ToList()
    End Function

    <Fact>
    Public Sub RunRecordsEveryRunAndDrawsPlotsAndSummary()
        Dim s = AddAndRun("A1:B1", 40)
        Assert.Equal("Success!", Ctl(Of Label)("LabelSimulations1").Text)
        Assert.Equal(40, SimSampleSize(s))
        Dim a = Enumerable.Range(0, 40).Select(Function(k) SimData(s)(0, 0, k)).ToList()
        Assert.All(a, Sub(x) Assert.InRange(x, 0, 1))
        Assert.All(Enumerable.Range(0, 40), Sub(k) Assert.Equal(2 * a(k), SimData(s)(0, 1, k), 12))
        Assert.Equal(40.0, Points("ChartSimulations1").Sum(Function(p) p.YValues(0)))
        Assert.Equal(a, Points("ChartSimulations2").Select(Function(p) p.YValues(0)))
        Assert.Equal(a.Average(), Points("ChartSimulations3").Last().YValues(0), 9)
        Dim grid = Ctl(Of DataGridView)("DataGridViewSimulationsSummary")
        Assert.Equal("40", CStr(grid.Rows(0).Cells(1).Value))
        Assert.Equal(a.Average(), CDbl(grid.Rows(1).Cells(1).Value), 9)
        ' Column 2 (=A1*2) on the sample tab, through the browse combos and Refresh.
        Dim sim = Ctl(Of ComboBox)("ComboBoxSimulations1")
        sim.Items.Add(s + 1) : sim.SelectedItem = s + 1
        Ctl(Of ComboBox)("ComboBoxSimulations3").SelectedItem = 2
        Ctl(Of TabControl)("TabControlSimulationsGraphs").SelectedIndex = 1
        Click("ButtonSimulationsRefresh")
        Assert.Equal(a.Select(Function(x) 2 * x), Points("ChartSimulations2").Select(Function(p) p.YValues(0)))
        ' A run watching B1 summarises B1; Refresh on the summary tab refills the grid in place.
        AnswerNextDialog("40")
        Click("BtnStartSimulation")
        Dim rows = grid.Rows.Count
        Assert.Equal(Enumerable.Range(0, 40).Average(Function(k) SimData(s)(0, 1, k)), CDbl(grid.Rows(1).Cells(1).Value), 9)
        Ctl(Of TabControl)("TabControlSimulationsGraphs").SelectedIndex = 4
        Click("ButtonSimulationsRefresh")
        Assert.Equal(rows, grid.Rows.Count)
        ' Double-clicking the series chart titles the active form after column B. With no window manager to pass the
        ' focus to the zoom window, a form of the test's own holds it.
        Dim active As New Form()
        active.Show()
        Application.DoEvents()
        Dim d = XOpenDisplay(IntPtr.Zero)
        XSetInputFocus(d, active.Handle, 2, IntPtr.Zero)
        XSync(d, False)
        GetType(SAFE.SAFETaskPane).GetMethod("ChartSimulations4_DoubleClick", Any).Invoke(Pane, {Ctl(Of Chart)("ChartSimulations4"), EventArgs.Empty})
        Assert.EndsWith("column: $B:$B", active.Text)
    End Sub

    <Fact>
    Public Sub CancelOrStopAbortsTheRun()
        Click("BtnNewSimulation")
        AnswerNextDialog("")
        Click("BtnStartSimulation")
        Assert.Equal("Aborted!", Ctl(Of Label)("LabelSimulations1").Text)
        AnswerNextDialog("100000", "BtnStopSimulation")
        Click("BtnStartSimulation")
        Assert.Equal("Aborted!", Ctl(Of Label)("LabelSimulations1").Text)
        Assert.Equal(0, SimSampleSize(0))
    End Sub

    <Fact>
    Public Sub FrozenSimulationKeepsItsDataAndClearRemovesIt()
        Dim s1 = AddAndRun("A1", 20)
        Dim kept = SimData(s1)(0, 0, 19)
        Dim tree = Ctl(Of TreeView)("TreeViewSimulations")
        tree.SelectedNode = tree.Nodes("Simulations").Nodes(0)
        Click("BtnFreezeSimulation")
        Assert.Equal(1, SimFreezed(s1))
        Sheet.Range("B1").Select()
        Click("BtnNewSimulation")
        Dim sim = Ctl(Of ComboBox)("ComboBoxSimulations1")
        sim.Items.Add(s1 + 2) : sim.SelectedItem = s1 + 2
        AnswerNextDialog("14")
        Click("BtnStartSimulation")
        Assert.Equal(14, SimSampleSize(s1 + 1))
        Assert.Equal(20, SimSampleSize(s1))
        Assert.Equal(kept, SimData(s1)(0, 0, 19))
        tree.SelectedNode = tree.Nodes("Simulations").Nodes(0)
        Click("BtnExcludeSimulation")
        Assert.Equal(0, SimLoaded(s1))
        Assert.Equal(1, tree.Nodes("Simulations").Nodes.Count)
    End Sub

    <Fact>
    Public Sub ResultNodeDroppedUnderTheMouseWritesItsFormula()
        Dim s = AddAndRun("A1:B1", 20)
        Dim sim = Ctl(Of TreeView)("TreeViewSimulations").Nodes("Simulations").Nodes(0)
        Dim win = F.App.ActiveWindow
        win.ScrollRow = 10 : win.ScrollColumn = 4
        ' The mouse over the window's top-left cell (D10): 40 px of row headers, 120 px of ribbon above the grid.
        Cursor.Position = New Drawing.Point(45, 125)
        AddIn.cDropTreeViewSimulations(sim.Nodes("Properties").Nodes(0).FullPath)
        Assert.Equal("=sGetSimulationRange(" & (s + 1) & ")", Sheet.Range("D10").Formula)
        Assert.Equal("$A$1:$B$1", Sheet.Range("D10").Value2)
        AddIn.cDropTreeViewSimulations(sim.Nodes("Statistics").Nodes(2).FullPath)
        ' Mean of column 1: below the captions, after the row and column inputs (1, 1).
        Assert.Equal(Enumerable.Range(0, 20).Average(Function(k) SimData(s)(0, 0, k)), CDbl(Sheet.Range("F11").Value2), 9)
        win.ScrollRow = 1 : win.ScrollColumn = 1
    End Sub

    <Fact>
    Public Sub InsertWritesRandomVariableTimeSeriesAndActuarialTemplates()
        Sheet.Range("D1").Select()
        Dim form = Opens(Of SAFE.FormSimulationsInsert)(Sub() Click("BtnInsertSimulation"))
        Run(form, "Insert", "ComboBoxCategory", "Random variable", "ComboBoxItem", "Normal")
        Assert.Equal("Normal random:", Sheet.Range("D1").Value2)
        Assert.Equal("=sRAND_Normal($E$2,$E$3)", Sheet.Range("E1").Formula)
        Run(form, "Insert", "ComboBoxCategory", "Time series", "ComboBoxItem", "Geometric Brownian motion", "TextBoxDestination", "$D$10")
        Assert.Equal("=sRAND_GeometricBrownianMotionProcess(E17,$E$12,$E$13,$E$14)", Sheet.Range("E18").Formula)
        ' Actuarial tab: the destination is asked through Excel's InputBox.
        F.App.InputBoxAnswers.Enqueue("$H$1")
        Choose("ComboBoxActuarialSimulation", "Death age", "ButtonActuarialSimulation")
        Assert.Equal("=sActuarialRANDqxValue($I$2,$I$3)", Sheet.Range("I1").Formula)
    End Sub

    <Fact>
    Public Sub FitRanksTheCheckedDistributions()
        F.Fill("A3", Enumerable.Range(1, 30).Select(Function(i) New Object() {i}).ToArray())
        Sheet.Range("A3:A32").Select()
        Dim form = Opens(Of SAFE.FormDistributionFit)(Sub() Click("BtnFitDistribution"))
        Dim list = Field(Of CheckedListBox)(form, "CheckedListBoxDistributions")
        For i = 0 To list.Items.Count - 1
            list.SetItemChecked(i, {"Normal", "Exponential"}.Contains(CStr(list.Items(i))))
        Next
        Run(form, "Fit", "TextBoxOutput", "C3")
        Assert.Equal("Normal", Sheet.Range("D4").Value2)
        Assert.Equal("Exponential", Sheet.Range("D5").Value2)
        ' Normal MLE on 1..30: mean 15.5, variance (30^2-1)/12; AIC = 4 + 30 ln(2 pi 899/12) + 30.
        Assert.Equal(15.5, CDbl(Sheet.Range("F4").Value2), 9)
        Assert.Equal(Math.Sqrt(899 / 12.0), CDbl(Sheet.Range("G4").Value2), 9)
        Assert.Equal(4 + 30 * Math.Log(2 * Math.PI * 899 / 12) + 30, CDbl(Sheet.Range("E4").Value2), 6)
    End Sub
End Class
