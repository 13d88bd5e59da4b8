' Stand-in for Excel: the application, workbooks, sheets and the window (in memory, no COM).

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>The Excel application. Application inherits it; the add-in holds it as _Application.</summary>
    Partial Public Class _Application
        Private ReadOnly _books As Workbooks
        Friend Sel As Object, ActCell As Range, ActChart As Chart, Clip As Range
        Friend ReadOnly Win As Window
        ''' <summary>Answers that InputBox hands out in turn (a host or a test queues them); none left: False (Cancel).</summary>
        Public ReadOnly InputBoxAnswers As New Queue(Of Object)
        ''' <summary>The keys last sent with SendKeys.</summary>
        Public LastSentKeys As String

        Public Sub New()
            _books = New Workbooks(Me)
            Win = New Window(Me)
            _books.Add()
        End Sub
        Public ReadOnly Property Application As Application
            Get
                Return CType(Me, Application)
            End Get
        End Property
        ''' <summary>
        ''' The version is fixed at "16.0" in this stub, unlike Excel, which reports the version of
        ''' the running application.
        ''' </summary>
        Public ReadOnly Property Version As String = "16.0"
        Public Property ScreenUpdating As Boolean = True
        Public Property ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1
        Private _calc As XlCalculation = XlCalculation.xlCalculationAutomatic
        Public Property Calculation As XlCalculation
            Get
                Return _calc
            End Get
            Set(v As XlCalculation)
                _calc = v
                If v <> XlCalculation.xlCalculationManual Then RunCalc()
            End Set
        End Property
        Private _cut As Object = False
        Public Property CutCopyMode As Object
            Get
                Return _cut
            End Get
            Set(v As Object)
                _cut = v
                If Not CBool(v) Then Clip = Nothing
            End Set
        End Property
        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _books
            End Get
        End Property
        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return _books.Active
            End Get
        End Property
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property
        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbook.ActSheet
            End Get
        End Property
        Public ReadOnly Property ActiveWindow As Window
            Get
                Return Win
            End Get
        End Property
        Public ReadOnly Property ActiveChart As Chart
            Get
                Return ActChart
            End Get
        End Property
        Public ReadOnly Property Selection As Object
            Get
                If Sel Is Nothing Then Sel = New Range(ActiveSheet, New Rect(1, 1, 1, 1))
                Return Sel
            End Get
        End Property
        Public ReadOnly Property ActiveCell As Range
            Get
                If ActCell Is Nothing OrElse ActCell.Ws IsNot ActiveSheet Then ActCell = New Range(ActiveSheet, New Rect(1, 1, 1, 1))
                Return ActCell
            End Get
        End Property
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Return ActiveSheet.Range(Cell1, Cell2)
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return ActiveSheet.Cells
            End Get
        End Property
        Public Function Union(Arg1 As Range, Arg2 As Range, ParamArray more As Object()) As Range
            Dim a As New List(Of Rect)(Arg1.A)
            For Each r In New Object() {Arg2}.Concat(more)
                If r IsNot Nothing AndAlso Not IsMissing(r) Then a.AddRange(CType(r, Range).A)
            Next
            Return New Range(Arg1.Ws, a)
        End Function
        Public ReadOnly Property International(Optional Index As Object = Nothing) As Object
            Get
                ' The separators come back fixed as comma, semicolon and period whatever the
                ' system settings, unlike Excel, which reads them from the regional settings; any
                ' other index gives Nothing here.
                Select Case CType(Index, XlApplicationInternational)
                    Case XlApplicationInternational.xlListSeparator, XlApplicationInternational.xlColumnSeparator : Return ","
                    Case XlApplicationInternational.xlRowSeparator : Return ";"
                    Case XlApplicationInternational.xlDecimalSeparator : Return "."
                    Case Else : Return Nothing
                End Select
            End Get
        End Property
        Public Sub Calculate()
            CalcAll(True)
        End Sub

        ''' <summary>Calls a registered worksheet function (or a built-in) by name; arrays come back 1-based.</summary>
        Public Function Run(Macro As Object, ParamArray Args As Object()) As Object
            Dim name = CStr(Macro)
            If name.Contains("!") Then name = name.Substring(name.LastIndexOf("!"c) + 1)
            Dim r = CallFn(name, If(Args, New Object() {}), True)
            Return If(TypeOf r Is Object(,), OneBased(CType(r, Object(,))), r)
        End Function
        ''' <summary>The built-in worksheet functions (LINEST, WORKDAY, ...), XLL conventions: 0-based arrays.</summary>
        Public Function CallBuiltin(name As String, args As Object()) As Object
            Return Builtins.Invoke(Me, name, If(args, New Object() {}))
        End Function
        ''' <summary>Only SELECTION() is kept: the selected cells as an R1C1 reference, or a selected chart series as "S" and its number.</summary>
        Public Function ExecuteExcel4Macro(s As String) As Object
            ' Only text starting with "Selection" gets an answer in this stub, and anything else
            ' gives Nothing, unlike Excel, which evaluates any XLM macro function it is given.
            If s.Trim().StartsWith("Selection", StringComparison.OrdinalIgnoreCase) AndAlso TypeOf Sel Is Range Then Return CType(Sel, Range).Address(ReferenceStyle:=XlReferenceStyle.xlR1C1)
            If s.Trim().StartsWith("Selection", StringComparison.OrdinalIgnoreCase) AndAlso TypeOf Sel Is Series Then Return "S" & (CType(Sel, Series).C.Series.IndexOf(Sel) + 1)
            Return Nothing
        End Function
        ''' <summary>No user here: hands out the next queued answer (Type 8 turns an address into a Range), else False.</summary>
        Public Function InputBox(Prompt As String, Optional Title As Object = Nothing, Optional [Default] As Object = Nothing, Optional Left As Object = Nothing,
                                 Optional Top As Object = Nothing, Optional HelpFile As Object = Nothing, Optional HelpContextID As Object = Nothing, Optional Type As Object = Nothing) As Object
            ' No dialog is shown: with no queued answer this stub returns False at once, where
            ' Excel waits for the user and returns False only on Cancel; Title, Default and the
            ' position arguments are ignored.
            If InputBoxAnswers.Count = 0 Then Return False
            Dim a = InputBoxAnswers.Dequeue()
            If a IsNot Nothing AndAlso Type IsNot Nothing AndAlso Not IsMissing(Type) AndAlso CInt(Type) = 8 AndAlso TypeOf a Is String Then Return Range(a)
            Return a
        End Function
        ''' <summary>Converts the references of a formula between A1 and R1C1 styles.</summary>
        Public Function ConvertFormula(Formula As Object, FromReferenceStyle As XlReferenceStyle, Optional ToReferenceStyle As Object = Nothing,
                                       Optional ToAbsolute As Object = Nothing, Optional RelativeTo As Object = Nothing) As Object
            Dim f = CStr(Formula), rel = If(TryCast(RelativeTo, Range), ActiveCell)
            Dim toStyle = If(ToReferenceStyle Is Nothing OrElse IsMissing(ToReferenceStyle), FromReferenceStyle, CType(ToReferenceStyle, XlReferenceStyle))
            If FromReferenceStyle = XlReferenceStyle.xlR1C1 AndAlso toStyle = XlReferenceStyle.xlA1 Then
                Return Text.RegularExpressions.Regex.Replace(f, "(?<![A-Za-z0-9_])R(\[-?\d+\]|\d+)?C(\[-?\d+\]|\d+)?(?![A-Za-z0-9_(])",
                    Function(m)
                        Dim r = R1C1Part(m.Groups(1).Value, rel.Row), c = R1C1Part(m.Groups(2).Value, rel.Column)
                        Return If(c.Item2, "$", "") & Parser.ColName(c.Item1) & If(r.Item2, "$", "") & r.Item1
                    End Function)
            End If
            ' Every other pair of styles, A1 to R1C1 included, returns the formula unchanged here,
            ' and ToAbsolute is ignored, unlike Excel, which converts both ways.
            Return f
        End Function
        Private Shared Function R1C1Part(g As String, basis As Integer) As Tuple(Of Integer, Boolean)
            If g = "" Then Return Tuple.Create(basis, False)
            If g.StartsWith("[") Then Return Tuple.Create(basis + Integer.Parse(g.Trim("["c, "]"c)), False)
            Return Tuple.Create(Integer.Parse(g), True)
        End Function
        Public Sub SendKeys(Keys As Object, Optional Wait As Object = Nothing)
            ' The keys are only recorded here, unlike Excel, which sends them to the active
            ' window; Wait is ignored.
            LastSentKeys = CStr(Keys)
        End Sub
    End Class

    ''' <summary>The Excel application (New: one workbook with an active "Sheet1").</summary>
    Public Class Application
        Inherits _Application
    End Class

    Public Class Workbooks
        Implements IEnumerable
        Private ReadOnly App As _Application
        Friend ReadOnly L As New List(Of Workbook)
        Friend Active As Workbook
        Friend Sub New(a As _Application)
            App = a
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As Workbook
            Get
                Return Pick(L, Index, Function(n) L.FirstOrDefault(Function(b) String.Equals(b.Name, n, StringComparison.OrdinalIgnoreCase) OrElse
                                                                       String.Equals(IO.Path.GetFileNameWithoutExtension(b.Name), n, StringComparison.OrdinalIgnoreCase)))
            End Get
        End Property
        ''' <summary>
        ''' Template is ignored here, unlike Excel, which bases the new workbook on it.
        ''' </summary>
        Public Function Add(Optional Template As Object = Nothing) As Workbook
            Dim n = 1
            While L.Any(Function(b) b.Name = "Book" & n)
                n += 1
            End While
            Dim w As New Workbook(App, "Book" & n)
            L.Add(w)
            w.Worksheets.Add()
            Active = w
            Return w
        End Function
        ''' <summary>Opens a workbook file as an empty workbook of that name (its contents are not read here).</summary>
        Public Function Open(Filename As String, ParamArray rest As Object()) As Workbook
            ' A missing file throws FileNotFoundException here, unlike Excel, which raises a COM
            ' error; the contents are never read, so the workbook opens with one empty sheet, and
            ' the rest of the arguments are ignored.
            If Not IO.File.Exists(Filename) Then Throw New IO.FileNotFoundException("'" & Filename & "' could not be found.", Filename)
            Dim w = Add()
            w.Name = IO.Path.GetFileName(Filename)
            Return w
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return L.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly App As _Application
        Public Property Name As String
        Public Property Date1904 As Boolean
        Public ReadOnly Property Worksheets As Sheets
        Friend ActSheet As Worksheet
        Friend Sub New(a As _Application, n As String)
            App = a : Name = n : Worksheets = New Sheets(Me)
        End Sub
        Friend ReadOnly Property Ap As _Application
            Get
                Return App
            End Get
        End Property
        Public Sub Activate()
            App.Workbooks.Active = Me
        End Sub
        Friend Function FindSheet(n As String) As Worksheet
            If n.Contains("]") Then
                Dim bk = n.Substring(0, n.IndexOf("]"c)).TrimStart("["c)
                n = n.Substring(n.IndexOf("]"c) + 1)
                Dim b = App.Workbooks.L.FirstOrDefault(Function(x) String.Equals(x.Name, bk, StringComparison.OrdinalIgnoreCase))
                If b IsNot Nothing AndAlso b IsNot Me Then Return b.FindSheet(n)
            End If
            Return Worksheets.L.FirstOrDefault(Function(s) String.Equals(s.Name, n, StringComparison.OrdinalIgnoreCase))
        End Function
    End Class

    ''' <summary>The worksheets of a workbook (Worksheets and Sheets).</summary>
    Public Class Sheets
        Implements IEnumerable
        Private ReadOnly Book As Workbook
        Friend ReadOnly L As New List(Of Worksheet)
        Friend Sub New(b As Workbook)
            Book = b
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return L.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Worksheet
            Get
                Return Pick(L, Index, AddressOf Book.FindSheet)
            End Get
        End Property
        ''' <summary>Adds a sheet (before/after a given sheet, else before the active one) and activates it.</summary>
        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            ' Count and Type are ignored, so each call adds exactly one worksheet, unlike Excel,
            ' where Count adds several at once.
            Dim n = L.Count + 1
            While Book.FindSheet("Sheet" & n) IsNot Nothing
                n += 1
            End While
            Dim ws As New Worksheet(Book, "Sheet" & n)
            Dim at = L.Count
            If TypeOf After Is Worksheet Then
                at = L.IndexOf(CType(After, Worksheet)) + 1
            ElseIf TypeOf Before Is Worksheet Then
                at = L.IndexOf(CType(Before, Worksheet))
            ElseIf Book.ActSheet IsNot Nothing Then
                at = L.IndexOf(Book.ActSheet)
            End If
            L.Insert(at, ws)
            ws.Activate()
            Return ws
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return L.GetEnumerator()
        End Function
    End Class

    ''' <summary>The window: a fixed grid of 64 x 20 pixel cells from the screen's top-left, 1280 x 800 pixels.</summary>
    Public Class Window
        Private ReadOnly App As _Application
        Public Property DisplayGridlines As Boolean = True
        Public Property ScrollRow As Integer = 1
        Public Property ScrollColumn As Integer = 1
        Public Property Width As Double = 960
        Public Property Height As Double = 600
        Friend Const CellW As Integer = 64, CellH As Integer = 20, HeadW As Integer = 40, HeadH As Integer = 120
        Friend Sub New(a As _Application)
            App = a
        End Sub
        Public ReadOnly Property VisibleRange As Range
            Get
                ' Every cell is taken as 64 x 20 pixels, with points turned into pixels at 4/3,
                ' unlike Excel, which uses the sheet's real row heights and column widths; for
                ' example, a Height of 600 gives 800 pixels, or 40 rows.
                Dim rows = CInt(Math.Ceiling(Height * 4 / 3 / CellH)), cols = CInt(Math.Ceiling(Width * 4 / 3 / CellW))
                Return New Range(App.ActiveSheet, New Rect(ScrollRow, ScrollColumn, ScrollRow + rows - 1, ScrollColumn + cols - 1))
            End Get
        End Property
        ''' <summary>The cell under a screen point (pixels), or Nothing outside the grid.</summary>
        Public Function RangeFromPoint(x As Integer, y As Integer) As Object
            ' Points are mapped with fixed header offsets and cell sizes from the screen's
            ' top-left, unlike Excel, which uses the window's real position and the real cell
            ' sizes.
            If x < HeadW OrElse y < HeadH OrElse x > HeadW + Width * 4 / 3 OrElse y > HeadH + Height * 4 / 3 Then Return Nothing
            Dim r = ScrollRow + (y - HeadH) \ CellH, c = ScrollColumn + (x - HeadW) \ CellW
            Return New Range(App.ActiveSheet, New Rect(r, c, r, c))
        End Function
    End Class

End Namespace
