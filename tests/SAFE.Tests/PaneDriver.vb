' Drives the add-in behind its licence check as a user would: the module's ribbon handlers, a task pane of its own
' (the Add-in Express pane is disabled while unlicensed) and the forms they open, on a new worksheet for each test.
Imports Excel = Microsoft.Office.Interop.Excel

Public Class PaneDriver
    Implements IDisposable
    Const Any = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance
    Public ReadOnly F As HostFixture
    Public ReadOnly Sheet As Excel.Worksheet
    Private ReadOnly _before As Excel.Worksheet, _forms As List(Of Form)
    Private _pane As SAFE.SAFETaskPane

    Sub New(f As HostFixture, sheetName As String)
        Me.F = f
        _before = f.Sheet
        _forms = Application.OpenForms.Cast(Of Form)().ToList()
        Sheet = CType(f.App.ActiveWorkbook.Worksheets.Add(), Excel.Worksheet)
        Sheet.Name = sheetName
        Sheet.Activate()
    End Sub

    Public ReadOnly Property AddIn As SAFE.AddinModule
        Get
            Return CType(F.Host.Addin, SAFE.AddinModule)
        End Get
    End Property

    ''' <summary>The task pane, hosted as the Add-in Express stand-in hosts it.</summary>
    Public ReadOnly Property Pane As SAFE.SAFETaskPane
        Get
            If _pane Is Nothing Then _pane = New SAFE.SAFETaskPane() : _pane.Show() : Application.DoEvents()
            Return _pane
        End Get
    End Property

    Public Function Ctl(Of T As Control)(name As String) As T
        Return CType(Pane.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Shows the tab that holds the named pane button and clicks it.</summary>
    Public Sub Click(name As String)
        Dim b = Ctl(Of Button)(name), p As Control = b
        While p IsNot Nothing
            If TypeOf p Is TabPage Then CType(p.Parent, TabControl).SelectedTab = CType(p, TabPage)
            p = p.Parent
        End While
        b.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Runs one of the module's ribbon or context-menu handlers (Private, bound by Handles to controls absent while unlicensed).</summary>
    Public Sub Ribbon(handler As String)
        Dim m = GetType(SAFE.AddinModule).GetMethod(handler, Any)
        m.Invoke(AddIn, If(m.GetParameters().Length = 1, New Object() {Nothing}, New Object() {Nothing, Nothing, False}))
        Application.DoEvents()
    End Sub

    ''' <summary>The form of type T that the action opens.</summary>
    Public Function Opens(Of T As Form)(action As Action) As T
        action()
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>A control of one of the project's forms (Friend fields) or of the pane.</summary>
    Public Shared Function Field(Of T)(o As Object, name As String) As T
        Dim fi = o.GetType().GetField(name, Any)
        Return CType(If(fi IsNot Nothing, fi.GetValue(o), o.GetType().GetProperty(name, Any).GetValue(o)), T)
    End Function

    Public Shared Sub Press(f As Control, caption As String)
        f.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(c.Controls.Cast(Of Control)())).OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
        Application.DoEvents()
    End Sub

    Public Shared Sub DoubleClick(c As Control)
        GetType(Control).GetMethod("OnDoubleClick", Any).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    Public Shared Function MenuItem(c As Control, name As String) As ToolStripItem
        Dim find As Func(Of ToolStripItemCollection, ToolStripItem) =
            Function(items) items.Cast(Of ToolStripItem)().Select(Function(i) If(i.Name = name, i, If(TypeOf i Is ToolStripDropDownItem, find(CType(i, ToolStripDropDownItem).DropDownItems), Nothing))).FirstOrDefault(Function(i) i IsNot Nothing)
        Return find(c.ContextMenuStrip.Items)
    End Function

    ''' <summary>Types the answer into the next modal dialog (VB's InputBox) once it shows, presses OK, then optionally clicks a pane button.</summary>
    Public Sub AnswerNextDialog(answer As String, Optional thenClick As String = Nothing)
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
        Sheet.Delete()
    End Sub
End Class
