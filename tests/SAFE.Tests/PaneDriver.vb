' Base of the tests that drive the add-in behind its licence check as a user would: the module's ribbon handlers and routines,
' a task pane of its own (the Add-in Express pane is disabled while unlicensed) and the forms they open, on a worksheet of the
' test's own (named after its class). The sheets and forms a test adds are removed after it.
Imports Excel = Microsoft.Office.Interop.Excel

Public MustInherit Class PaneDriver
    Implements IDisposable
    Protected Const Any = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Protected ReadOnly F As HostFixture
    Protected ReadOnly Sheet As Excel.Worksheet
    Private ReadOnly _before As Excel.Worksheet, _sheets As List(Of Excel.Worksheet), _forms As List(Of Form)
    Private _pane As SAFE.SAFETaskPane

    Protected Sub New(f As HostFixture)
        Me.F = f
        _before = f.Sheet
        _sheets = f.App.ActiveWorkbook.Worksheets.Cast(Of Excel.Worksheet)().ToList()
        _forms = Application.OpenForms.Cast(Of Form)().ToList()
        Sheet = CType(f.App.ActiveWorkbook.Worksheets.Add(), Excel.Worksheet)
        Sheet.Name = Me.GetType().Name
        Sheet.Activate()
    End Sub

    Protected ReadOnly Property AddIn As SAFE.AddinModule
        Get
            Return CType(F.Host.Addin, SAFE.AddinModule)
        End Get
    End Property

    ''' <summary>The task pane, hosted as the Add-in Express stand-in hosts it.</summary>
    Protected ReadOnly Property Pane As SAFE.SAFETaskPane
        Get
            If _pane Is Nothing Then _pane = New SAFE.SAFETaskPane() : _pane.Show() : Application.DoEvents()
            Return _pane
        End Get
    End Property

    Protected Function Ctl(Of T As Control)(name As String) As T
        Return CType(Pane.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Shows the tab that holds the named pane button and clicks it.</summary>
    Protected Sub Click(name As String)
        Dim b = Ctl(Of Button)(name), p As Control = b
        While p IsNot Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        End While
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Picks the item in the pane's combo box and clicks the pane button.</summary>
    Protected Sub Choose(combo As String, item As String, button As String)
        Ctl(Of ComboBox)(combo).SelectedItem = item
        Click(button)
    End Sub

    ''' <summary>Runs one of the module's ribbon or context-menu handlers (Private, bound by Handles to controls absent while unlicensed).</summary>
    Protected Sub Ribbon(handler As String)
        Dim m = GetType(SAFE.AddinModule).GetMethod(handler, Any)
        m.Invoke(AddIn, If(m.GetParameters().Length = 1, New Object() {Nothing}, New Object() {Nothing, Nothing, False}))
        Application.DoEvents()
    End Sub

    ''' <summary>Runs the job on a new worksheet (its top-left address 'name'!B2) and returns the sheet active after it (a report's
    ''' own sheet, if it makes one); the test's sheet is active again afterwards.</summary>
    Protected Function OnNewSheet(name As String, job As Action(Of String)) As Excel.Worksheet
        Dim ws = CType(F.App.ActiveWorkbook.Worksheets.Add(), Excel.Worksheet)
        ws.Name = name
        ws.Activate()
        job("'" & name & "'!B2")
        OnNewSheet = F.Sheet
        Sheet.Activate()
    End Function

    ''' <summary>The values of a block of the test's sheet, rounded to 9 decimals, joined by ';' (empty cells empty).</summary>
    Protected Function Block(a As String) As String
        Return String.Join(";", CType(Sheet.Range(a).Value2, Object(,)).Cast(Of Object)().Select(Function(v) If(v Is Nothing, "", CStr(Math.Round(CDbl(v), 9)))))
    End Function

    ''' <summary>The form of type T that the action opens.</summary>
    Protected Shared Function Opens(Of T As Form)(action As Action) As T
        action()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>A control of one of the project's forms (Friend fields) or of the pane.</summary>
    Protected Shared Function Field(Of T)(o As Object, name As String) As T
        Dim fi = o.GetType().GetField(name, Any)
        Return CType(If(fi IsNot Nothing, fi.GetValue(o), o.GetType().GetProperty(name, Any).GetValue(o)), T)
    End Function

    Protected Shared Sub Press(f As Control, caption As String)
        f.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(c.Controls.Cast(Of Control)())).OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Shows the form, sets its fields (text boxes, combo items, radio buttons) and presses the button of that caption.</summary>
    Protected Shared Sub Run(form As Form, button As String, ParamArray fields() As Object)
        form.Show()
        For i = 0 To fields.Length - 1 Step 2
            Dim c = Field(Of Control)(form, CStr(fields(i)))
            If TypeOf c Is ComboBox Then
                DirectCast(c, ComboBox).SelectedItem = fields(i + 1)
            ElseIf TypeOf c Is RadioButton Then
                DirectCast(c, RadioButton).Checked = CBool(fields(i + 1))
            Else
                c.Text = CStr(fields(i + 1))
            End If
        Next
        Press(form, button)
    End Sub

    Protected Shared Function MenuItem(c As Control, name As String) As ToolStripItem
        Dim find As Func(Of ToolStripItemCollection, ToolStripItem) =
            Function(items) items.Cast(Of ToolStripItem)().Select(Function(i) If(i.Name = name, i, If(TypeOf i Is ToolStripDropDownItem, find(CType(i, ToolStripDropDownItem).DropDownItems), Nothing))).FirstOrDefault(Function(i) i IsNot Nothing)
        Return find(c.ContextMenuStrip.Items)
    End Function

    ''' <summary>The text of each message box shown while the action runs; each is closed as soon as it shows (Mono's message box form).</summary>
    Protected Shared Function Messages(action As Action) As List(Of String)
        Dim said As New List(Of String)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each m In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToList()
                                       said.Add(CStr(m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(m)))
                                       m.Close()
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return said
    End Function

    ''' <summary>The values of a chart's series by name (the chart of the sheet's first chart object).</summary>
    Protected Shared Function ChartSeries(ws As Excel.Worksheet) As Dictionary(Of String, Double())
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

    ''' <summary>Types the answer into the next modal dialog (VB's InputBox) once it shows, presses OK, then optionally clicks a pane button.</summary>
    Protected Sub AnswerNextDialog(answer As String, Optional thenClick As String = Nothing)
        Dim known = Application.OpenForms.Cast(Of Form)().Append(Pane).ToList()
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim d = Application.OpenForms.Cast(Of Form)().Except(known).FirstOrDefault()
                               If d Is Nothing Then Return
                               t.Stop()
                               d.Controls.OfType(Of TextBox)().First().Text = answer
                               d.AcceptButton.PerformClick()
                               If thenClick Is Nothing Then Return
                               Dim t2 As New Timer With {.Interval = 200}
                               AddHandler t2.Tick, Sub()
                                                       t2.Stop()
                                                       Ctl(Of Button)(thenClick).PerformClick()
                                                   End Sub
                               t2.Start()
                           End Sub
        t.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each x In Application.OpenForms.Cast(Of Form)().Except(_forms).ToList()
            x.Close()
        Next
        _pane?.Dispose()
        _before.Activate()
        For Each ws In F.App.ActiveWorkbook.Worksheets.Cast(Of Excel.Worksheet)().Except(_sheets).ToList()
            ws.Delete()
        Next
    End Sub
End Class
