' Stand-in for Excel loading the add-in: starts the Excel stand-in, loads AddinModule and XLLModule1 as Excel/Add-in Express
' would, then takes typed commands from standard input.
Imports AddinExpress.MSO
Imports AddinExpress.XL

Public Class Host
    Public ReadOnly App As Microsoft.Office.Interop.Excel.Application
    Public ReadOnly Addin As ADXAddinModule
    Public ReadOnly StartMessage As String
    Private Quit As Boolean
    Const Help = "Commands: A1 = 5 | B1 = =sPDF_Normal(A1,0,1) | C1:D2 {=sMxInv(A1:B2)} | print A1:B2 | select A1:B2 | click <caption> | pane show | pane tab <name|index> | pane click <ButtonName> | quit"

    Public Shared Function Start() As Host
        Return New Host()
    End Function

    Private Sub New()
        StartServices()
        App = New Microsoft.Office.Interop.Excel.Application()
        Dim sb As New StringBuilder()
        Dim Xll As ADXXLLModule = New SAFE.XLLModule1()
        Dim n = Xll.OnXLLAutoOpen(App)
        sb.AppendLine($"{Xll.AddinName}: {n} worksheet functions registered." & If(Xll.UnboundFunctions.Count > 0, $" {Xll.UnboundFunctions.Count} descriptors name no function: {String.Join(", ", Xll.UnboundFunctions)}.", ""))
        Addin = New SAFE.AddinModule()
        Addin.OnConnection(App)
        If Addin.Ribbon.Count = 0 Then
            sb.AppendLine("The add-in is not licensed: its ribbon tab, context menu and task pane are disabled. The worksheet functions work.")
        Else
            sb.AppendLine("Ribbon: " & String.Join(", ", Addin.Ribbon.Select(Function(t) "tab " & t.Caption)))
        End If
        For Each f As Form In Application.OpenForms
            sb.AppendLine($"Form shown: {f.GetType().Name} ""{f.Text}""")
        Next
        sb.Append(Help)
        StartMessage = sb.ToString()
        Application.DoEvents()
    End Sub

    ' The add-in's database and quote service: the stand-ins run in this process on 127.0.0.1, unless they already run.
    Private Shared Sub StartServices()
        Try
            SqlServer.Start()
        Catch ex As Net.Sockets.SocketException
        End Try
        Try
            QuoteServer.Start()
        Catch ex As Exception When TypeOf ex Is Net.Sockets.SocketException OrElse TypeOf ex Is Net.HttpListenerException
        End Try
    End Sub

    Public Shared Sub Main()
        Dim h = Start()
        Console.WriteLine(h.StartMessage)
        Do Until h.Quit
            If Not Console.IsInputRedirected Then Console.Write("> ")
            Dim line = Console.ReadLine()
            If line Is Nothing Then Exit Do
            Dim r = h.Execute(line)
            If r <> "" Then Console.WriteLine(r)
        Loop
    End Sub

    Public Function Execute(line As String) As String
        line = line.Trim()
        If line = "" Then Return ""
        Try
            Dim before = Snapshot(), forms = Application.OpenForms.Cast(Of Form)().ToList()
            ADXXLLModule.LastError = Nothing
            Dim said = Run(line)
            Application.DoEvents()
            Dim sb As New StringBuilder(said)
            Dim after = Snapshot(), changed = after.Where(Function(kv) Not before.ContainsKey(kv.Key) OrElse before(kv.Key) <> kv.Value).ToList()
            changed.AddRange(before.Where(Function(kv) Not after.ContainsKey(kv.Key)).Select(Function(kv) New KeyValuePair(Of String, String)(kv.Key, "")))
            For Each kv In changed.Take(40)
                sb.AppendLine().Append($"{kv.Key} = {kv.Value}")
            Next
            If changed.Count > 40 Then sb.AppendLine().Append($"... and {changed.Count - 40} more cells changed")
            For Each f In Application.OpenForms.Cast(Of Form)().Except(forms)
                sb.AppendLine().Append($"Form opened: {f.GetType().Name} ""{f.Text}""")
            Next
            If changed.Any(Function(kv) kv.Value = "#NAME?") Then sb.AppendLine().Append("#NAME?: the formula names a function or sheet that does not exist.")
            If ADXXLLModule.LastError IsNot Nothing AndAlso changed.Any(Function(kv) kv.Value = "#VALUE!") Then sb.AppendLine().Append("A worksheet function failed: " & ADXXLLModule.LastError.Message)
            Return sb.ToString().Trim()
        Catch ex As Exception
            Return "Error: " & If(ex.InnerException, ex).Message
        End Try
    End Function

    Private Function Run(line As String) As String
        Dim m = Regex.Match(line, "^([A-Za-z]{1,3}\d+(?::[A-Za-z]{1,3}\d+)?)\s*\{(=.*)\}$")
        If m.Success Then
            Sheet.Range(m.Groups(1).Value).FormulaArray = m.Groups(2).Value
            Return ""
        End If
        m = Regex.Match(line, "^([A-Za-z]{1,3}\d+(?::[A-Za-z]{1,3}\d+)?)\s*=\s*(.*)$")
        If m.Success Then
            Dim rhs = m.Groups(2).Value, r = Sheet.Range(m.Groups(1).Value)
            Dim d As Double
            If rhs.StartsWith("=") Then
                r.Formula = rhs
            ElseIf Double.TryParse(rhs, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                r.Value2 = d
            ElseIf rhs.ToUpperInvariant() = "TRUE" OrElse rhs.ToUpperInvariant() = "FALSE" Then
                r.Value2 = rhs.ToUpperInvariant() = "TRUE"
            Else
                ' Text that is not a number or TRUE/FALSE is stored as a plain string. Excel,
                ' given the same typed entry, would also turn dates, percentages and currency
                ' amounts into numbers.
                r.Value2 = If(rhs = "", Nothing, rhs)
            End If
            Return ""
        End If
        Dim w = line.Split({" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        Dim arg = If(w.Length > 1, w(1).Trim(), "")
        Select Case w(0).ToLowerInvariant()
            Case "quit", "exit"
                Quit = True
                Return "Bye."
            Case "print"
                Return PrintRange(Sheet.Range(arg))
            Case "select"
                Sheet.Range(arg).Select()
                Return $"Selected {arg}."
            Case "click"
                Dim c = Addin.FindControl(arg)
                If c Is Nothing Then Return $"No ribbon or context-menu control captioned ""{arg}""." & If(Addin.Ribbon.Count = 0, " The ribbon is not loaded: the add-in is unlicensed.", "")
                c.PerformClick()
                Return $"Clicked ""{c.Caption}""."
            Case "pane"
                Return PaneCommand(arg)
        End Select
        Return "Unknown command. " & Help
    End Function

    Private ReadOnly Property Sheet As Object
        Get
            Return App.ActiveSheet
        End Get
    End Property

    Private Function PaneCommand(arg As String) As String
        Dim item = Addin.ExcelTaskPanesManagers.SelectMany(Function(mg) mg.Items).FirstOrDefault()
        If item Is Nothing Then Return "The add-in has no task pane."
        If Not item.Enabled Then Return "The task pane is disabled: the add-in is unlicensed."
        Dim w = arg.Split({" "c}, 2, StringSplitOptions.RemoveEmptyEntries)
        Dim cmd = If(w.Length > 0, w(0).ToLowerInvariant(), ""), name = If(w.Length > 1, w(1).Trim(), "")
        If cmd = "show" Then item.ShowTaskPane()
        Dim pane = item.TaskPaneInstance
        If Not pane.Visible Then Return "The task pane is not shown: type 'pane show'."
        Dim tabs = TryCast(pane.Controls.Find("TabControl1", True).FirstOrDefault(), TabControl)
        Select Case cmd
            Case "show"
                Return "Task pane shown." & If(tabs Is Nothing, "", " Tabs: " & String.Join(", ", tabs.TabPages.Cast(Of TabPage)().Select(Function(p, i) $"{i} {p.Name} ""{p.Text}""")))
            Case "tab"
                Dim i As Integer
                Dim page = If(Integer.TryParse(name, i), If(i >= 0 AndAlso i < tabs.TabPages.Count, tabs.TabPages(i), Nothing),
                    tabs.TabPages.Cast(Of TabPage)().FirstOrDefault(Function(p) String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(p.Text.Trim(), name, StringComparison.OrdinalIgnoreCase)))
                If page Is Nothing Then Return $"No tab ""{name}""."
                tabs.SelectedTab = page
                Return $"Tab {page.Name} selected. Buttons: " & String.Join(", ", Descendants(page).OfType(Of Button)().Select(Function(b) b.Name))
            Case "click"
                Dim b = TryCast(pane.Controls.Find(name, True).FirstOrDefault(), Button)
                If b Is Nothing Then Return $"No button named ""{name}"" on the task pane."
                Dim p As Control = b
                While p IsNot Nothing
                    If TypeOf p Is TabPage Then DirectCast(p.Parent, TabControl).SelectedTab = DirectCast(p, TabPage)
                    p = p.Parent
                End While
                b.PerformClick()
                Return $"Clicked {b.Name}."
        End Select
        Return "Pane commands: pane show | pane tab <name|index> | pane click <ButtonName>"
    End Function

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    Private Function PrintRange(r As Object) As String
        Dim sb As New StringBuilder()
        For i = 1 To CInt(r.Rows.Count)
            Dim cells As New List(Of String)
            For j = 1 To CInt(r.Columns.Count)
                cells.Add(Show(r.Cells(i, j).Value2))
            Next
            sb.AppendLine(String.Join(vbTab, cells))
        Next
        Return sb.ToString().TrimEnd()
    End Function

    Private Function Snapshot() As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each wb As Object In App.Workbooks
            For Each ws As Object In wb.Worksheets
                Dim u As Object = ws.UsedRange
                If u Is Nothing Then Continue For
                For i = 0 To CInt(u.Rows.Count) - 1
                    For j = 0 To CInt(u.Columns.Count) - 1
                        Dim c As Object = ws.Cells(u.Row + i, u.Column + j), v = Show(c.Value2)
                        If v <> "" Then d($"{ws.Name}!{c.Address(False, False)}") = v
                    Next
                Next
            Next
        Next
        Return d
    End Function

    Public Shared Function Show(v As Object) As String
        If v Is Nothing Then Return ""
        Dim code = -1
        If TypeOf v Is Microsoft.Office.Interop.Excel.CellError Then code = CInt(DirectCast(v, Microsoft.Office.Interop.Excel.CellError).Code)
        If TypeOf v Is Integer AndAlso (CInt(v) And &HFFFF0000) = &H800A0000 Then code = CInt(v) And &HFFFF
        If code >= 0 Then
            Dim i = Array.IndexOf({2000, 2007, 2015, 2023, 2029, 2036, 2042}, code)
            ' Only the seven classic error codes get their names here. Excel's newer error values,
            ' such as #SPILL! and #CALC!, print as #ERR followed by their code.
            Return If(i < 0, "#ERR" & code, {"#NULL!", "#DIV/0!", "#VALUE!", "#REF!", "#NAME?", "#NUM!", "#N/A"}(i))
        End If
        If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
        ' A double is shown with at most 10 significant digits, fewer than the 15 that Excel keeps
        ' in a cell. Two values that differ only past the tenth digit therefore print alike, and
        ' Execute's snapshot comparison does not report the change.
        If TypeOf v Is Double Then Return CDbl(v).ToString("G10", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function
End Class
