' Stand-in for Excel: cell errors, cell storage, the formula parser and evaluator, and recalculation.

Namespace Microsoft.Office.Interop.Excel

    ''' <summary>A cell error value (#VALUE!, #N/A ...).</summary>
    Public Class CellError
        Public ReadOnly Property Code As XlCVError
        Private Sub New(c As XlCVError)
            Code = c
        End Sub
        Public Shared ReadOnly Null As New CellError(XlCVError.xlErrNull), Div0 As New CellError(XlCVError.xlErrDiv0),
            Value As New CellError(XlCVError.xlErrValue), Ref As New CellError(XlCVError.xlErrRef), Name As New CellError(XlCVError.xlErrName),
            Num As New CellError(XlCVError.xlErrNum), NA As New CellError(XlCVError.xlErrNA)
        Private Shared ReadOnly All As CellError() = {Null, Div0, Value, Ref, Name, Num, NA}
        Private Shared ReadOnly Texts As String() = {"#NULL!", "#DIV/0!", "#VALUE!", "#REF!", "#NAME?", "#NUM!", "#N/A"}
        Public Shared Function [Get](c As XlCVError) As CellError
            For Each e In All
                If e.Code = c Then Return e
            Next
            Return Value
        End Function
        ''' <summary>The error written as text ("#N/A"), or Nothing.</summary>
        Public Shared Function Parse(s As String) As CellError
            Dim i = Array.IndexOf(Texts, UCase(s))
            Return If(i < 0, Nothing, All(i))
        End Function
        Public Overrides Function ToString() As String
            Return Texts(Array.IndexOf(All, Me))
        End Function
    End Class

    Friend Structure Rect
        Public R1, C1, R2, C2 As Integer
        Public Const MaxR As Integer = 1048576, MaxC As Integer = 16384
        Public Sub New(r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            Me.R1 = Math.Min(r1, r2) : Me.R2 = Math.Max(r1, r2) : Me.C1 = Math.Min(c1, c2) : Me.C2 = Math.Max(c1, c2)
        End Sub
        Public ReadOnly Property Rows As Integer
            Get
                Return R2 - R1 + 1
            End Get
        End Property
        Public ReadOnly Property Cols As Integer
            Get
                Return C2 - C1 + 1
            End Get
        End Property
        Public Function Hits(o As Rect) As Boolean
            Return o.R1 <= R2 AndAlso o.R2 >= R1 AndAlso o.C1 <= C2 AndAlso o.C2 >= C1
        End Function
        Public Function Has(o As Rect) As Boolean
            Return o.R1 >= R1 AndAlso o.R2 <= R2 AndAlso o.C1 >= C1 AndAlso o.C2 <= C2
        End Function
        Public Function Shift(dr As Integer, dc As Integer) As Rect
            If R1 + dr < 1 OrElse C1 + dc < 1 OrElse R2 + dr > MaxR OrElse C2 + dc > MaxC Then Throw New ArgumentException("The reference is outside the sheet.")
            Return New Rect(R1 + dr, C1 + dc, R2 + dr, C2 + dc)
        End Function
    End Structure

    Friend Class Cell
        Public V As Object
        Public F As Fml
    End Class

    ''' <summary>A formula: one cell, or an array formula over a block.</summary>
    Friend Class Fml
        Public Text As String, Tree As Node, Ws As Worksheet, Blk As Rect, IsArray, Volatile, Dirty, Busy, Gone As Boolean
        Public Prec As New List(Of KeyValuePair(Of Worksheet, Rect))
    End Class

    Friend Class Node
        Public K As Char ' v value, r reference, f function, o operator, u minus, p percent, m omitted
        Public V As Object, Name As String, A As Node(), Sheet As String, R As Rect
    End Class

    ''' <summary>Parses a formula written in English (comma separators, A1 references).</summary>
    Friend Class Parser
        Private ReadOnly s As String
        Private p As Integer
        Private Shared ReadOnly RefRx As New Regex("^\$?([A-Za-z]{1,3})\$?([0-9]+)$"), ColRx As New Regex("^\$?([A-Za-z]{1,3})$"), RowRx As New Regex("^\$?([0-9]+)$")
        Private Sub New(t As String)
            s = t
        End Sub
        Public Shared Function Parse(text As String) As Node
            Dim ps As New Parser(If(text.StartsWith("="), text.Substring(1), text))
            ' An empty formula gives the value #VALUE! here. Excel does not accept a formula that
            ' is only "=" and reports a formula error instead.
            If ps.s.Trim() = "" Then Return Val(CellError.Value)
            Dim n = ps.Expr()
            ps.Ws()
            If ps.p < ps.s.Length Then Throw New FormatException("Formula error near: " & ps.s.Substring(ps.p))
            Return n
        End Function
        Private Sub Ws()
            While p < s.Length AndAlso Char.IsWhiteSpace(s(p))
                p += 1
            End While
        End Sub
        Private Function Peek() As Char
            Ws()
            Return If(p < s.Length, s(p), ChrW(0))
        End Function
        Private Function Eat(t As String) As Boolean
            Ws()
            If String.CompareOrdinal(s, p, t, 0, t.Length) = 0 Then p += t.Length : Return True
            Return False
        End Function
        Private Shared Function Op(o As String, a As Node, b As Node) As Node
            Return New Node With {.K = "o"c, .Name = o, .A = {a, b}}
        End Function
        Private Function Expr() As Node
            Dim a = Level(0)
            Do
                Dim o As String = Nothing
                For Each t In {"<>", "<=", ">=", "=", "<", ">"}
                    If Eat(t) Then o = t : Exit For
                Next
                If o Is Nothing Then Return a
                a = Op(o, a, Level(0))
            Loop
        End Function
        Private Shared ReadOnly Levels As String() = {"&", "+-", "*/", "^"}
        ''' <summary>The left-associative operators from level i down (&amp;, then + -, * /, ^), then unary terms.</summary>
        Private Function Level(i As Integer) As Node
            If i = Levels.Length Then Return Unary()
            Dim a = Level(i + 1)
            Do
                Dim c = Peek()
                If Levels(i).IndexOf(c) < 0 Then Return a
                p += 1
                a = Op(c, a, Level(i + 1))
            Loop
        End Function
        Private Function Unary() As Node
            If Eat("-") Then Return New Node With {.K = "u"c, .A = {Unary()}}
            If Eat("+") Then Return Unary()
            Dim a = Primary()
            While Eat("%")
                a = New Node With {.K = "p"c, .A = {a}}
            End While
            Return a
        End Function
        Private Shared Function Val(v As Object) As Node
            Return New Node With {.K = "v"c, .V = v}
        End Function
        Private Function Primary() As Node
            Dim c = Peek()
            If c = "("c Then
                p += 1
                Dim e = Expr()
                If Not Eat(")") Then Throw New FormatException("Missing )")
                Return e
            End If
            If c = "{"c Then p += 1 : Return Val(ArrayConst())
            If c = """"c Then Return Val(Str())
            If c = "#"c Then Return Val(Err())
            If Char.IsDigit(c) OrElse c = "."c Then
                Dim st = p
                Dim w = Word()
                If Peek() = ":"c AndAlso RowRx.IsMatch(w) Then p = st : Return RefNode(Nothing)
                p = st
                Return Val(Number())
            End If
            If c = "'"c Then
                p += 1
                Dim sb As New Text.StringBuilder
                Do
                    If p >= s.Length Then Throw New FormatException("Missing '")
                    If s(p) = "'"c Then
                        If p + 1 < s.Length AndAlso s(p + 1) = "'"c Then sb.Append("'"c) : p += 2 : Continue Do
                        p += 1 : Exit Do
                    End If
                    sb.Append(s(p)) : p += 1
                Loop
                If Not Eat("!") Then Throw New FormatException("Missing !")
                Return RefNode(sb.ToString())
            End If
            Dim st0 = p
            Dim name = Word()
            If name = "" Then Throw New FormatException("Unexpected character: " & c)
            If p < s.Length AndAlso s(p) = "!"c Then p += 1 : Return RefNode(name)
            If p < s.Length AndAlso s(p) = "("c Then
                p += 1
                Dim args As New List(Of Node)
                If Not Eat(")") Then
                    Do
                        Dim k = Peek()
                        args.Add(If(k = ","c OrElse k = ")"c, New Node With {.K = "m"c}, Expr()))
                        If Eat(")") Then Exit Do
                        If Not Eat(",") Then Throw New FormatException("Missing , or )")
                    Loop
                End If
                Return New Node With {.K = "f"c, .Name = name, .A = args.ToArray()}
            End If
            If String.Equals(name, "TRUE", StringComparison.OrdinalIgnoreCase) Then Return Val(True)
            If String.Equals(name, "FALSE", StringComparison.OrdinalIgnoreCase) Then Return Val(False)
            p = st0
            Return RefNode(Nothing)
        End Function
        Private Function Word() As String
            Dim st = p
            While p < s.Length AndAlso (Char.IsLetterOrDigit(s(p)) OrElse "_.$[]\".IndexOf(s(p)) >= 0)
                p += 1
            End While
            Return s.Substring(st, p - st)
        End Function
        Private Function RefNode(sheet As String) As Node
            Ws()
            Dim a = Word()
            Dim r As Rect
            If Eat(":") Then
                Ws()
                Dim b = Word()
                Dim x = ParseCellOrLine(a), y = ParseCellOrLine(b)
                r = New Rect(Math.Min(x.R1, y.R1), Math.Min(x.C1, y.C1), Math.Max(x.R2, y.R2), Math.Max(x.C2, y.C2))
            Else
                Dim m = RefRx.Match(a)
                If Not m.Success Then Return New Node With {.K = "n"c, .Name = a}
                r = ParseCellOrLine(a)
            End If
            Return New Node With {.K = "r"c, .Sheet = sheet, .R = r}
        End Function
        ''' <summary>A1, A (whole column) or 1 (whole row).</summary>
        Friend Shared Function ParseCellOrLine(a As String) As Rect
            Dim m = RefRx.Match(a)
            If m.Success Then
                Dim c = ColNum(m.Groups(1).Value), r = Integer.Parse(m.Groups(2).Value)
                If r < 1 OrElse r > Rect.MaxR OrElse c > Rect.MaxC Then Throw New FormatException("Bad reference " & a)
                Return New Rect(r, c, r, c)
            End If
            m = ColRx.Match(a)
            If m.Success Then Dim c = ColNum(m.Groups(1).Value) : Return New Rect(1, c, Rect.MaxR, c)
            m = RowRx.Match(a)
            If m.Success Then Dim r = Integer.Parse(m.Groups(1).Value) : Return New Rect(r, 1, r, Rect.MaxC)
            Throw New FormatException("Bad reference " & a)
        End Function
        Friend Shared Function ColNum(l As String) As Integer
            Dim n = 0
            For Each ch In l.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - 64)
            Next
            Return n
        End Function
        Friend Shared Function ColName(c As Integer) As String
            Dim s = ""
            While c > 0
                s = ChrW(65 + (c - 1) Mod 26) & s
                c = (c - 1) \ 26
            End While
            Return s
        End Function
        Private Function Number() As Double
            Dim m = Regex.Match(s.Substring(p), "^[0-9]*\.?[0-9]*([eE][-+]?[0-9]+)?")
            p += m.Length
            Return Double.Parse(m.Value, CultureInfo.InvariantCulture)
        End Function
        Private Function Str() As String
            p += 1
            Dim sb As New Text.StringBuilder
            Do
                If p >= s.Length Then Throw New FormatException("Missing """)
                If s(p) = """"c Then
                    If p + 1 < s.Length AndAlso s(p + 1) = """"c Then sb.Append(""""c) : p += 2 : Continue Do
                    p += 1 : Return sb.ToString()
                End If
                sb.Append(s(p)) : p += 1
            Loop
        End Function
        Private Function Err() As CellError
            For Each t In {"#NULL!", "#DIV/0!", "#VALUE!", "#REF!", "#NAME?", "#NUM!", "#N/A"}
                If String.Compare(s, p, t, 0, t.Length, StringComparison.OrdinalIgnoreCase) = 0 Then p += t.Length : Return CellError.Parse(t)
            Next
            Throw New FormatException("Bad error value")
        End Function
        Private Function ArrayConst() As Object(,)
            Dim rows As New List(Of List(Of Object)) From {New List(Of Object)}
            Do
                Dim c = Peek(), v As Object
                Dim sign = 1.0
                If c = "-"c Then sign = -1 : p += 1 : c = Peek()
                If c = """"c Then
                    v = Str()
                ElseIf c = "#"c Then
                    v = Err()
                ElseIf Char.IsDigit(c) OrElse c = "."c Then
                    v = sign * Number()
                Else
                    Dim w = Word()
                    If w.Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then v = True Else If w.Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then v = False Else Throw New FormatException("Bad array constant")
                End If
                rows(rows.Count - 1).Add(v)
                If Eat("}") Then Exit Do
                If Eat(";") Then rows.Add(New List(Of Object)) : Continue Do
                If Not Eat(",") Then Throw New FormatException("Bad array constant")
            Loop
            Dim res(rows.Count - 1, rows(0).Count - 1) As Object
            For i = 0 To rows.Count - 1
                If rows(i).Count <> rows(0).Count Then Throw New FormatException("Ragged array constant")
                For j = 0 To rows(i).Count - 1
                    res(i, j) = rows(i)(j)
                Next
            Next
            Return res
        End Function

        ''' <summary>
        ''' The lookbehind rejects a preceding "!", so a reference qualified by a sheet name, such
        ''' as Sheet1!B2, is never moved. Excel moves relative references to other sheets too when a
        ''' formula is copied or filled.
        ''' </summary>
        Private Shared ReadOnly ShiftRx As New Regex("(?<![A-Za-z0-9_.!""'])(\$?)([A-Za-z]{1,3})(\$?)([0-9]+)(?![A-Za-z0-9_(!])")
        ''' <summary>The formula with its relative references moved by (dr, dc), as Excel does when copying or filling.</summary>
        Friend Shared Function ShiftFormula(f As String, dr As Integer, dc As Integer) As String
            If dr = 0 AndAlso dc = 0 Then Return f
            Dim parts = f.Split(""""c)
            For i = 0 To parts.Length - 1 Step 2
                parts(i) = ShiftRx.Replace(parts(i), Function(m)
                                                         Dim c = ColNum(m.Groups(2).Value), r = Integer.Parse(m.Groups(4).Value)
                                                         If c > Rect.MaxC Then Return m.Value
                                                         If m.Groups(1).Value = "" Then c += dc
                                                         If m.Groups(3).Value = "" Then r += dr
                                                         If r < 1 OrElse c < 1 Then Return "#REF!"
                                                         Return m.Groups(1).Value & ColName(c) & m.Groups(3).Value & r
                                                     End Function)
            Next
            Return String.Join("""", parts)
        End Function
    End Class

    ''' <summary>Value conversions shared by the evaluator and the built-ins.</summary>
    Friend Module Conv
        Friend ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Friend Function IsMissing(o As Object) As Boolean
            Return o Is Missing.Value OrElse TypeOf o Is DBNull
        End Function
        ''' <summary>A value as Excel keeps it: Double, String, Boolean, CellError, Nothing, Range, or a 0-based Object(,).</summary>
        Friend Function Norm(x As Object) As Object
            If TypeOf x Is Double AndAlso (Double.IsNaN(CDbl(x)) OrElse Double.IsInfinity(CDbl(x))) Then Return CellError.Num
            If x Is Nothing OrElse TypeOf x Is String OrElse TypeOf x Is Boolean OrElse TypeOf x Is Double OrElse TypeOf x Is CellError OrElse TypeOf x Is Range Then Return x
            If TypeOf x Is Date Then Return CDate(x).ToOADate()
            If TypeOf x Is Array Then Return If(CType(x, Array).Length = 0, CObj(CellError.Value), Grid(CType(x, Array), AddressOf Norm))
            If TypeOf x Is [Enum] Then Return CDbl(Convert.ToInt64(x))
            If TypeOf x Is IConvertible Then
                Try
                    Return Convert.ToDouble(x, Inv)
                Catch
                    Return x.ToString()
                End Try
            End If
            Return CellError.Value
        End Function
        ''' <summary>An array (1-D: one row) as a 0-based Object(,), each element passed through f.</summary>
        Friend Function Grid(a As Array, Optional f As Func(Of Object, Object) = Nothing) As Object(,)
            f = If(f, Function(v) v)
            If a.Rank = 1 Then
                Dim r(0, a.Length - 1) As Object
                For j = 0 To a.Length - 1
                    r(0, j) = f(a.GetValue(a.GetLowerBound(0) + j))
                Next
                Return r
            End If
            Dim m(a.GetLength(0) - 1, a.GetLength(1) - 1) As Object
            For i = 0 To a.GetLength(0) - 1
                For j = 0 To a.GetLength(1) - 1
                    m(i, j) = f(a.GetValue(a.GetLowerBound(0) + i, a.GetLowerBound(1) + j))
                Next
            Next
            Return m
        End Function
        ''' <summary>Item(i) of a collection (1-based), or Item(name) found by find.</summary>
        Friend Function Pick(Of T As Class)(l As List(Of T), index As Object, find As Func(Of String, T)) As T
            If Not TypeOf index Is String Then Return l(CInt(index) - 1)
            Dim x = find(CStr(index))
            If x Is Nothing Then Throw New IndexOutOfRangeException("Nothing named " & CStr(index))
            Return x
        End Function
        ''' <summary>Dereferences a Range (one cell: its value; a block: 0-based Object(,)).</summary>
        Friend Function Deref(x As Object) As Object
            Dim r = TryCast(x, Range)
            If r Is Nothing Then Return x
            If r.A(0).Rows = 1 AndAlso r.A(0).Cols = 1 Then Return r.Ws.GetV(r.A(0).R1, r.A(0).C1)
            Return r.Ws.Block(r.A(0), 0)
        End Function
        Friend Function ToNum(x As Object) As Object
            x = Deref(x)
            If TypeOf x Is Object(,) Then x = CType(x, Object(,))(0, 0)
            If x Is Nothing Then Return 0.0
            If TypeOf x Is Double OrElse TypeOf x Is CellError Then Return x
            If TypeOf x Is Boolean Then Return If(CBool(x), 1.0, 0.0)
            If TypeOf x Is Date Then Return CDate(x).ToOADate()
            If TypeOf x Is String Then
                Dim v = Typed(CStr(x))
                If TypeOf v Is Date Then Return CDate(v).ToOADate()
                Return If(TypeOf v Is Double, v, CellError.Value)
            End If
            Return Norm(x)
        End Function
        Friend Function ToText(x As Object) As Object
            x = Deref(x)
            If TypeOf x Is Object(,) Then x = CType(x, Object(,))(0, 0)
            If x Is Nothing Then Return ""
            If TypeOf x Is CellError Then Return x
            If TypeOf x Is Boolean Then Return If(CBool(x), "TRUE", "FALSE")
            If TypeOf x Is Double Then Return General(CDbl(x))
            Return x.ToString()
        End Function
        Friend Function General(d As Double) As String
            If d = Math.Floor(d) AndAlso Math.Abs(d) < 100000000000.0 Then Return d.ToString("0", Inv)
            Dim a = Math.Abs(d)
            If a >= 100000000000.0 OrElse a < 0.000000001 Then Return d.ToString("0.#####E+00", Inv)
            Return d.ToString("G10", Inv)
        End Function
        ''' <summary>Text typed into a cell, as Excel reads it: number, percentage, TRUE/FALSE, error, date, else text.</summary>
        Friend Function Typed(s As String) As Object
            Dim t = s.Trim()
            If t = "" Then Return s
            Dim d As Double
            ' Only invariant-culture numbers are read here, so text such as "$5" stays text. Excel
            ' follows the regional settings and reads currency amounts typed into a cell as
            ' numbers.
            If Double.TryParse(t, NumberStyles.Float Or NumberStyles.AllowThousands, Inv, d) Then Return d
            If t.EndsWith("%") AndAlso Double.TryParse(t.TrimEnd("%"c), NumberStyles.Float, Inv, d) Then Return d / 100
            If t.Equals("TRUE", StringComparison.OrdinalIgnoreCase) Then Return True
            If t.Equals("FALSE", StringComparison.OrdinalIgnoreCase) Then Return False
            Dim e = CellError.Parse(t)
            If e IsNot Nothing Then Return e
            Dim dt As Date
            ' Only these four fixed date patterns become dates. Excel recognises many more date
            ' and time forms, depending on the regional settings.
            If Date.TryParseExact(t, {"yyyy-MM-dd", "M/d/yyyy", "yyyy-MM-dd HH:mm:ss", "M/d/yyyy H:mm"}, Inv, DateTimeStyles.None, dt) Then Return dt
            Return s
        End Function
        ''' <summary>Element (i, j) of a result spread over a block, as Excel fills an array formula.</summary>
        Friend Function SpreadAt(res As Object, i As Integer, j As Integer) As Object
            Dim m = TryCast(res, Object(,))
            If m Is Nothing Then Return res
            Dim ii = If(m.GetLength(0) = 1, 0, i), jj = If(m.GetLength(1) = 1, 0, j)
            If ii < m.GetLength(0) AndAlso jj < m.GetLength(1) Then Return m(ii, jj)
            Return CellError.NA
        End Function
        Friend Function OneBased(m As Object(,)) As Object(,)
            Dim r = CType(Array.CreateInstance(GetType(Object), {m.GetLength(0), m.GetLength(1)}, {1, 1}), Object(,))
            For i = 0 To m.GetLength(0) - 1
                For j = 0 To m.GetLength(1) - 1
                    r(i + 1, j + 1) = m(i, j)
                Next
            Next
            Return r
        End Function
        ''' <summary>Values of a Range, array or scalar, as a 0-based Object(,).</summary>
        Friend Function ToMatrix(x As Object) As Object(,)
            x = Norm(Deref(x))
            If TypeOf x Is Object(,) Then Return CType(x, Object(,))
            Return New Object(,) {{x}}
        End Function
    End Module

    ''' <summary>The calculation side of the application: UDF registry, evaluation, dependency tracking.</summary>
    Partial Public Class _Application
        Friend ReadOnly Udfs As New Dictionary(Of String, Func(Of Object(), Object))(StringComparer.OrdinalIgnoreCase)
        Friend ReadOnly Formulas As New List(Of Fml)
        Friend ReadOnly Callers As New Stack(Of Fml)
        Friend InCalc As Boolean

        ''' <summary>Registers a worksheet function (a UDF) under a case-insensitive name.</summary>
        Public Sub RegisterFunction(name As String, fn As Func(Of Object(), Object))
            Udfs(name) = fn
        End Sub
        ''' <summary>The cell or array block whose formula is being evaluated, or Nothing.</summary>
        Public ReadOnly Property Caller As Range
            Get
                If Callers.Count = 0 Then Return Nothing
                Dim f = Callers.Peek()
                Return New Range(f.Ws, f.Blk)
            End Get
        End Property
        ''' <summary>Marks the formula being evaluated as volatile.</summary>
        Public Sub MarkVolatile()
            If Callers.Count > 0 Then Callers.Peek().Volatile = True
        End Sub

        Friend Function CallFn(name As String, args As Object(), Optional strict As Boolean = False) As Object
            Dim fn As Func(Of Object(), Object) = Nothing
            If Udfs.TryGetValue(name, fn) Then
                Try
                    Return Norm(fn(args))
                Catch
                    Return CellError.Value
                End Try
            End If
            Return Builtins.Invoke(Me, name, args, strict)
        End Function

        Friend Function Eval(n As Node, ws As Worksheet) As Object
            Select Case n.K
                Case "v"c : Return n.V
                Case "m"c : Return Missing.Value
                ' Every name that is not a cell reference becomes #NAME? here, since this
                ' evaluator has no defined names. Excel resolves a workbook or sheet name to the
                ' value or range it refers to.
                Case "n"c : Return CellError.Name
                Case "r"c
                    Dim w = ws
                    If n.Sheet IsNot Nothing Then
                        w = ws.Book.FindSheet(n.Sheet)
                        If w Is Nothing Then Return CellError.Ref
                    End If
                    If Callers.Count > 0 Then Callers.Peek().Prec.Add(New KeyValuePair(Of Worksheet, Rect)(w, n.R))
                    Return New Range(w, n.R)
                Case "f"c
                    ' Every argument is evaluated before the function is called, so both branches
                    ' of IF are computed and any UDF inside them runs. Excel evaluates only the
                    ' branch that IF chooses.
                    Dim a(n.A.Length - 1) As Object
                    For i = 0 To a.Length - 1
                        a(i) = Eval(n.A(i), ws)
                    Next
                    Return CallFn(n.Name, a)
                Case "u"c : Return Lift(Eval(n.A(0), ws), 0.0, Function(x, y) Arith("-", 0.0, x))
                Case "p"c : Return Lift(Eval(n.A(0), ws), 0.0, Function(x, y) Arith("/", x, 100.0))
                Case Else
                    Dim o = n.Name
                    Return Lift(Eval(n.A(0), ws), Eval(n.A(1), ws), Function(x, y) Arith(o, x, y))
            End Select
        End Function

        ''' <summary>Applies a scalar operator element by element, broadcasting rows/columns as Excel does.</summary>
        Private Shared Function Lift(a As Object, b As Object, f As Func(Of Object, Object, Object)) As Object
            a = Norm(Deref(a)) : b = Norm(Deref(b))
            Dim ma = TryCast(a, Object(,)), mb = TryCast(b, Object(,))
            If ma Is Nothing AndAlso mb Is Nothing Then Return f(a, b)
            ma = If(ma, New Object(,) {{a}}) : mb = If(mb, New Object(,) {{b}})
            Dim rows = Math.Max(ma.GetLength(0), mb.GetLength(0)), cols = Math.Max(ma.GetLength(1), mb.GetLength(1))
            Dim r(rows - 1, cols - 1) As Object
            For i = 0 To rows - 1
                For j = 0 To cols - 1
                    Dim x = SpreadAt(ma, i, j), y = SpreadAt(mb, i, j)
                    r(i, j) = If(TypeOf x Is CellError, x, If(TypeOf y Is CellError, y, f(x, y)))
                Next
            Next
            Return r
        End Function

        Private Shared Function Arith(o As String, a As Object, b As Object) As Object
            If TypeOf a Is CellError Then Return a
            If TypeOf b Is CellError Then Return b
            If o = "&" Then
                Dim ta = ToText(a), tb = ToText(b)
                If TypeOf ta Is CellError Then Return ta
                If TypeOf tb Is CellError Then Return tb
                Return CStr(ta) & CStr(tb)
            End If
            If o.IndexOfAny({"="c, "<"c, ">"c}) >= 0 Then
                Dim c = Compare(a, b)
                Select Case o
                    Case "=" : Return c = 0
                    Case "<>" : Return c <> 0
                    Case "<" : Return c < 0
                    Case ">" : Return c > 0
                    Case "<=" : Return c <= 0
                    Case Else : Return c >= 0
                End Select
            End If
            Dim x = ToNum(a), y = ToNum(b)
            If TypeOf x Is CellError Then Return x
            If TypeOf y Is CellError Then Return y
            Dim dx = CDbl(x), dy = CDbl(y), r As Double
            Select Case o
                Case "+" : r = dx + dy
                Case "-" : r = dx - dy
                Case "*" : r = dx * dy
                Case "/"
                    If dy = 0 Then Return CellError.Div0
                    r = dx / dy
                ' Math.Pow(0, 0) is 1, so 0^0 gives 1 here, whereas Excel returns #NUM!.
                Case Else : r = Math.Pow(dx, dy)
            End Select
            If Double.IsNaN(r) OrElse Double.IsInfinity(r) Then Return CellError.Num
            Return r
        End Function

        ''' <summary>Excel ordering: numbers &lt; text &lt; logical; text compared without case.</summary>
        Friend Shared Function Compare(a As Object, b As Object) As Integer
            Dim rank = Function(x As Object) If(x Is Nothing, -1, If(TypeOf x Is Double, 0, If(TypeOf x Is String, 1, 2)))
            If a Is Nothing Then a = If(TypeOf b Is String, "", If(TypeOf b Is Boolean, CObj(False), 0.0))
            If b Is Nothing Then b = If(TypeOf a Is String, "", If(TypeOf a Is Boolean, CObj(False), 0.0))
            Dim ra = rank(a), rb = rank(b)
            If ra <> rb Then Return ra.CompareTo(rb)
            If ra = 0 Then Return CDbl(a).CompareTo(CDbl(b))
            If ra = 1 Then Return String.Compare(CStr(a), CStr(b), StringComparison.OrdinalIgnoreCase)
            Return CBool(a).CompareTo(CBool(b))
        End Function

        ''' <summary>Evaluates formula text in the context of a sheet. References stay Range objects.</summary>
        Friend Function EvalText(text As String, ws As Worksheet) As Object
            Try
                Return Eval(Parser.Parse(text), ws)
            Catch ex As FormatException
                Return CellError.Name
            End Try
        End Function

        ''' <summary>Evaluates a formula and stores its result in its cell or block.</summary>
        Friend Sub Compute(f As Fml)
            ' A formula reached again while it is still being computed is skipped and keeps its
            ' previous cell values. Excel detects the circular reference, warns about it and,
            ' without iterative calculation, shows 0.
            If f.Busy Then Return
            f.Busy = True : f.Volatile = False : f.Prec.Clear()
            Dim was = InCalc
            InCalc = True
            Callers.Push(f)
            Dim res As Object
            Try
                res = Norm(Eval(f.Tree, f.Ws))
            Catch
                res = CellError.Value
            Finally
                Callers.Pop()
                InCalc = was
            End Try
            If TypeOf res Is Range Then
                Dim rr = CType(res, Range)
                ' A single-cell formula whose result is a block takes the block's top-left cell
                ' here. Excel uses implicit intersection with the formula's own row or column, or
                ' spills the whole block in versions with dynamic arrays.
                res = If(f.IsArray, rr.Ws.Block(rr.A(0), 0), Deref(New Range(rr.Ws, New Rect(rr.A(0).R1, rr.A(0).C1, rr.A(0).R1, rr.A(0).C1))))
            End If
            If Not f.IsArray AndAlso TypeOf res Is Object(,) Then res = CType(res, Object(,))(0, 0)
            For r = f.Blk.R1 To f.Blk.R2
                For c = f.Blk.C1 To f.Blk.C2
                    Dim v = SpreadAt(res, r - f.Blk.R1, c - f.Blk.C1)
                    f.Ws.GetCell(r, c, True).V = If(TypeOf v Is Range, Deref(v), v)
                Next
            Next
            f.Dirty = False : f.Busy = False
        End Sub

        ''' <summary>Cells of a sheet changed: recalculates what depends on them (and the volatile formulas).</summary>
        Friend Sub Changed(ws As Worksheet, r As Rect)
            Dim todo As New Queue(Of KeyValuePair(Of Worksheet, Rect))
            todo.Enqueue(New KeyValuePair(Of Worksheet, Rect)(ws, r))
            For Each f In Formulas
                If f.Volatile AndAlso Not f.Dirty Then f.Dirty = True : todo.Enqueue(New KeyValuePair(Of Worksheet, Rect)(f.Ws, f.Blk))
            Next
            While todo.Count > 0
                Dim ch = todo.Dequeue()
                For Each f In Formulas
                    If f.Dirty Then Continue For
                    For Each p In f.Prec
                        If p.Key Is ch.Key AndAlso p.Value.Hits(ch.Value) Then
                            f.Dirty = True
                            todo.Enqueue(New KeyValuePair(Of Worksheet, Rect)(f.Ws, f.Blk))
                            Exit For
                        End If
                    Next
                Next
            End While
            If Calculation <> XlCalculation.xlCalculationManual Then RunCalc()
        End Sub

        Friend Sub RunCalc()
            For Each f In Formulas.Where(Function(x) x.Dirty).ToArray()
                If f.Dirty AndAlso Not f.Gone Then Compute(f)
            Next
        End Sub
        Friend Sub Drop(f As Fml)
            Formulas.Remove(f)
            f.Gone = True
        End Sub

        ''' <summary>Recalculates every formula (all = True) or the dirty and volatile ones.</summary>
        Friend Sub CalcAll(all As Boolean)
            For Each f In Formulas
                If all OrElse f.Volatile Then f.Dirty = True
            Next
            RunCalc()
        End Sub
    End Class

End Namespace
