' Stand-in for Excel: Range (cells, values, formulas, array formulas, addresses, copy/paste) and its formats and comments.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Class Range
        Implements IEnumerable
        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly A As List(Of Rect)
        Friend Mode As Integer ' 0 cells, 1 rows, 2 columns

        Friend Sub New(w As Worksheet, r As Rect)
            Ws = w : A = New List(Of Rect) From {r}
        End Sub
        Friend Sub New(w As Worksheet, areas As List(Of Rect))
            Ws = w : A = areas
        End Sub
        Private ReadOnly Property B As Rect
            Get
                Return A(0)
            End Get
        End Property
        Private ReadOnly Property App As _Application
            Get
                Return Ws.App
            End Get
        End Property
        Private Function Cell1(r As Integer, c As Integer) As Range
            ' Excel reports an out-of-sheet cell with a COMException, but this stub throws
            ' ArgumentException. CurrentArray, Precedents and AddComment below likewise throw
            ' InvalidOperationException where Excel raises a COM error, so code that catches only
            ' COMException will not catch these.
            If r < 1 OrElse c < 1 OrElse r > Rect.MaxR OrElse c > Rect.MaxC Then Throw New ArgumentException("The cell is outside the sheet.")
            Return New Range(Ws, New Rect(r, c, r, c))
        End Function

        Public ReadOnly Property Parent As Worksheet
            Get
                Return Ws
            End Get
        End Property
        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Ws
            End Get
        End Property
        Public ReadOnly Property Row As Integer
            Get
                Return B.R1
            End Get
        End Property
        Public ReadOnly Property Column As Integer
            Get
                Return B.C1
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                If Mode = 1 Then Return B.Rows
                If Mode = 2 Then Return B.Cols
                ' The count is clamped to Integer.MaxValue here, while Excel's Count raises an
                ' overflow error on ranges as large as a whole sheet.
                Return CInt(Math.Min(Integer.MaxValue, A.Sum(Function(r) CLng(r.Rows) * r.Cols)))
            End Get
        End Property
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Ws, A) With {.Mode = 1}
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Ws, A) With {.Mode = 2}
            End Get
        End Property
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Ws, A)
            End Get
        End Property
        Public ReadOnly Property Areas As Areas
            Get
                Return New Areas(Me)
            End Get
        End Property
        ''' <summary>Cells(row, column) relative to the top-left cell; Cells(i) counts across the rows; Rows(i) / Columns(i) in those modes.</summary>
        Default Public ReadOnly Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Range
            Get
                Dim noCol = ColumnIndex Is Nothing OrElse IsMissing(ColumnIndex)
                If Mode = 1 AndAlso noCol Then
                    Dim r = B.R1 + CInt(RowIndex) - 1
                    Return New Range(Ws, New Rect(r, B.C1, r, B.C2)) With {.Mode = 1}
                End If
                If Mode = 2 AndAlso noCol Then
                    Dim c1, c2 As Integer
                    If TypeOf RowIndex Is String Then
                        Dim p = CStr(RowIndex).Replace("$", "").Split(":"c)
                        c1 = Parser.ColNum(p(0)) : c2 = Parser.ColNum(p(p.Length - 1))
                    Else
                        c1 = CInt(RowIndex) : c2 = c1
                    End If
                    Return New Range(Ws, New Rect(B.R1, B.C1 + c1 - 1, B.R2, B.C1 + c2 - 1)) With {.Mode = 2}
                End If
                If noCol Then
                    If TypeOf RowIndex Is String Then Return Range(RowIndex)
                    Dim i = CLng(RowIndex) - 1
                    Return Cell1(B.R1 + CInt(i \ B.Cols), B.C1 + CInt(i Mod B.Cols))
                End If
                Dim col = If(TypeOf ColumnIndex Is String, Parser.ColNum(CStr(ColumnIndex)), CInt(ColumnIndex))
                Return Cell1(B.R1 + CInt(RowIndex) - 1, B.C1 + col - 1)
            End Get
        End Property
        Public ReadOnly Property Offset(Optional RowOffset As Object = Nothing, Optional ColumnOffset As Object = Nothing) As Range
            Get
                Dim dr = If(RowOffset Is Nothing OrElse IsMissing(RowOffset), 0, CInt(RowOffset)), dc = If(ColumnOffset Is Nothing OrElse IsMissing(ColumnOffset), 0, CInt(ColumnOffset))
                Return New Range(Ws, A.Select(Function(r) r.Shift(dr, dc)).ToList()) With {.Mode = Mode}
            End Get
        End Property
        ''' <summary>Range(...) read relative to this range's top-left cell (A1 is that cell).</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim x = Ws.Range(Cell1, Cell2)
                Return New Range(Ws, x.A.Select(Function(r) r.Shift(B.R1 - 1, B.C1 - 1)).ToList())
            End Get
        End Property

        ''' <summary>"$A$1:$B$2" (areas joined by commas), R1C1 style, or with "[Book]Sheet!" when External.</summary>
        Public ReadOnly Property Address(Optional RowAbsolute As Object = True, Optional ColumnAbsolute As Object = True, Optional ReferenceStyle As XlReferenceStyle = XlReferenceStyle.xlA1,
                                         Optional External As Object = False, Optional RelativeTo As Object = Nothing) As String
            Get
                Dim ra = RowAbsolute Is Nothing OrElse IsMissing(RowAbsolute) OrElse CBool(RowAbsolute), ca = ColumnAbsolute Is Nothing OrElse IsMissing(ColumnAbsolute) OrElse CBool(ColumnAbsolute)
                Dim rel = If(TryCast(RelativeTo, Range), New Range(Ws, New Rect(1, 1, 1, 1)))
                Dim r1 = ReferenceStyle = XlReferenceStyle.xlR1C1
                Dim rw = Function(r As Integer) If(r1, "R" & If(ra, r.ToString(), If(r = rel.Row, "", "[" & (r - rel.Row) & "]")), If(ra, "$", "") & r)
                Dim cl = Function(c As Integer) If(r1, "C" & If(ca, c.ToString(), If(c = rel.Column, "", "[" & (c - rel.Column) & "]")), If(ca, "$", "") & Parser.ColName(c))
                Dim parts = A.Select(Function(x)
                                         If x.R1 = 1 AndAlso x.R2 = Rect.MaxR Then Return cl(x.C1) & ":" & cl(x.C2)
                                         If x.C1 = 1 AndAlso x.C2 = Rect.MaxC Then Return rw(x.R1) & ":" & rw(x.R2)
                                         Dim a = If(r1, rw(x.R1) & cl(x.C1), cl(x.C1) & rw(x.R1))
                                         If x.Rows = 1 AndAlso x.Cols = 1 Then Return a
                                         Return a & ":" & If(r1, rw(x.R2) & cl(x.C2), cl(x.C2) & rw(x.R2))
                                     End Function)
                Dim s = String.Join(",", parts)
                If External IsNot Nothing AndAlso Not IsMissing(External) AndAlso CBool(External) Then
                    Dim pre = "[" & Ws.Book.Name & "]" & Ws.Name
                    If Regex.IsMatch(pre, "[^A-Za-z0-9_.\[\]]") Then pre = "'" & pre.Replace("'", "''") & "'"
                    s = pre & "!" & s
                End If
                Return s
            End Get
        End Property

        ' --- values and formulas ---
        Public Property Value(Optional RangeValueDataType As Object = Nothing) As Object
            Get
                ' The RangeValueDataType argument is ignored, so this returns the plain values
                ' whatever data type Excel would have used.
                If B.Rows = 1 AndAlso B.Cols = 1 Then Return Ws.DateV(B.R1, B.C1)
                Return Ws.Block(B, 1, True)
            End Get
            Set(v As Object)
                Assign(v)
            End Set
        End Property
        Public Property Value2 As Object
            Get
                If B.Rows = 1 AndAlso B.Cols = 1 Then Return Ws.GetV(B.R1, B.C1)
                Return Ws.Block(B, 1)
            End Get
            Set(v As Object)
                Assign(v)
            End Set
        End Property
        ''' <summary>Writes a value, an array (spread over the block, #N/A beyond it) or formulas ("=..." moves its relative references cell by cell).</summary>
        Private Sub Assign(v As Object)
            If TypeOf v Is Range Then v = CType(v, Range).Value
            For Each x In A
                If TypeOf v Is Array Then
                    Dim m = Grid(CType(v, Array))
                    Ws.Write(x, Function(i, j) SpreadAt(m, i, j))
                ElseIf TypeOf v Is String AndAlso CStr(v).StartsWith("=") Then
                    Ws.Write(x, Function(i, j) Parser.ShiftFormula(CStr(v), i, j))
                Else
                    Ws.Write(x, Function(i, j) v)
                End If
            Next
        End Sub
        Private Function FormulaOf(r As Integer, c As Integer) As String
            Dim x = Ws.GetCell(r, c, False)
            If x Is Nothing Then Return ""
            If x.F IsNot Nothing Then Return x.F.Text
            If x.V Is Nothing Then Return ""
            Dim d = Ws.DateV(r, c)
            If TypeOf d Is Date Then Return CDate(d).ToString(If(CDate(d).TimeOfDay.Ticks = 0, "M/d/yyyy", "M/d/yyyy H:mm:ss"), Inv)
            Return CStr(ToText(x.V))
        End Function
        Public Property Formula As Object
            Get
                If B.Rows = 1 AndAlso B.Cols = 1 Then Return FormulaOf(B.R1, B.C1)
                Dim m = OneBased(New Object(B.Rows - 1, B.Cols - 1) {})
                For i = 1 To B.Rows
                    For j = 1 To B.Cols
                        m(i, j) = FormulaOf(B.R1 + i - 1, B.C1 + j - 1)
                    Next
                Next
                Return m
            End Get
            Set(v As Object)
                Assign(v)
            End Set
        End Property
        Public Property FormulaArray As Object
            Get
                Return FormulaOf(B.R1, B.C1)
            End Get
            Set(v As Object)
                If TypeOf v Is Array Then Assign(v) Else Ws.WriteArray(B, CStr(v))
            End Set
        End Property
        Public ReadOnly Property HasFormula As Object
            Get
                Return Tri(Function(x) x IsNot Nothing AndAlso x.F IsNot Nothing)
            End Get
        End Property
        Public ReadOnly Property HasArray As Object
            Get
                Return Tri(Function(x) x IsNot Nothing AndAlso x.F IsNot Nothing AndAlso x.F.IsArray)
            End Get
        End Property
        Private Function Tri(test As Func(Of Cell, Boolean)) As Object
            Dim t = 0, n = 0
            ' Only the first 10001 rows and 1001 columns of the first area are tested, so a
            ' formula beyond them does not change the result, unlike Excel, which checks every
            ' cell.
            For r = B.R1 To Math.Min(B.R2, B.R1 + 10000)
                For c = B.C1 To Math.Min(B.C2, B.C1 + 1000)
                    n += 1
                    If test(Ws.GetCell(r, c, False)) Then t += 1
                Next
            Next
            Return If(t = n, True, If(t = 0, CObj(False), Nothing))
        End Function
        Public ReadOnly Property CurrentArray As Range
            Get
                Dim x = Ws.GetCell(B.R1, B.C1, False)
                If x Is Nothing OrElse x.F Is Nothing OrElse Not x.F.IsArray Then Throw New InvalidOperationException("No array at " & Address)
                Return New Range(Ws, x.F.Blk)
            End Get
        End Property
        ''' <summary>The top-left cell's value as shown, following its NumberFormat.</summary>
        Public ReadOnly Property Text As Object
            Get
                ' Column width is not considered, so a number too wide for its column still comes
                ' back in full, where Excel would give "####".
                Return Show(Ws.GetV(B.R1, B.C1), CStr(Ws.Style(B.R1, B.C1, "NumberFormat", "General")))
            End Get
        End Property
        Friend Shared Function Show(v As Object, fmt As String) As String
            If v Is Nothing Then Return ""
            If TypeOf v Is String OrElse TypeOf v Is CellError OrElse TypeOf v Is Boolean Then Return ToText(v).ToString()
            If TypeOf v Is Date Then v = CDate(v).ToOADate()
            If fmt = "General" OrElse fmt = "" OrElse fmt = "@" Then Return General(CDbl(v))
            Try
                If Global.Microsoft.Office.Interop.Excel.Worksheet.IsDateFormat(fmt) Then
                    ' Excel's m is the month except next to h or s; AM/PM selects the 12-hour clock.
                    Dim f = Regex.Replace(fmt, "(?<!h:?)m+(?!:?s)", Function(m) m.Value.ToUpperInvariant())
                    f = If(f.Contains("AM/PM"), f.Replace("AM/PM", "tt"), f.Replace("h", "H"))
                    Return Date.FromOADate(CDbl(v)).ToString(f, Inv)
                End If
                ' Non-date formats are passed to .NET after only "_)" and backslashes are removed,
                ' so Excel format features that .NET lacks, such as colour codes, either give
                ' .NET's reading or fall back to General through the Catch.
                Return CDbl(v).ToString(fmt.Replace("_)", "").Replace("\", ""), Inv)
            Catch
                Return General(CDbl(v))
            End Try
        End Function
        Public Property NumberFormat As Object
            Get
                ' Only the top-left cell is read, so a range with mixed formats still returns a
                ' string, where Excel returns Null.
                Return Ws.Style(B.R1, B.C1, "NumberFormat", "General")
            End Get
            Set(v As Object)
                For Each x In A
                    Ws.SetStyle(x, "NumberFormat", CStr(v))
                Next
            End Set
        End Property
        Public Property ColumnWidth As Object
            Get
                ' Only the first column's width is read, whereas Excel returns Null when the
                ' columns' widths differ.
                Return Ws.Style(1, B.C1, "ColumnWidth", 8.43)
            End Get
            Set(v As Object)
                For Each x In A
                    Ws.SetStyle(New Rect(1, x.C1, Rect.MaxR, x.C2), "ColumnWidth", CDbl(v))
                Next
            End Set
        End Property
        ' Position in points: columns 48 wide, rows 15 high (the window's 64 x 20 pixels).
        Public ReadOnly Property Left As Object
            Get
                ' These positions ignore any ColumnWidth set above, unlike Excel, where a wider
                ' column moves every cell to its right.
                Return (B.C1 - 1) * 48.0
            End Get
        End Property
        Public ReadOnly Property Top As Object
            Get
                Return (B.R1 - 1) * 15.0
            End Get
        End Property
        Public ReadOnly Property Width As Object
            Get
                Return B.Cols * 48.0
            End Get
        End Property
        Public ReadOnly Property Height As Object
            Get
                Return B.Rows * 15.0
            End Get
        End Property
        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property
        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property
        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property
        Public ReadOnly Property Comment As Comment
            Get
                Dim c As Comment = Nothing
                Ws.Notes.TryGetValue(Worksheet.Key(B.R1, B.C1), c)
                Return c
            End Get
        End Property
        Public Function AddComment(Optional Text As Object = Nothing) As Comment
            Dim k = Worksheet.Key(B.R1, B.C1)
            If Ws.Notes.ContainsKey(k) Then Throw New InvalidOperationException("The cell already has a comment.")
            Dim c As New Comment(New Range(Ws, New Rect(B.R1, B.C1, B.R1, B.C1)))
            If Text IsNot Nothing AndAlso Not IsMissing(Text) Then c.Text(CStr(Text))
            Ws.Notes(k) = c
            Return c
        End Function

        ' --- actions ---
        Public Function [Select]() As Object
            ' The sheet is activated first, so selecting on an inactive sheet succeeds here, where
            ' Excel raises an error.
            Ws.Activate()
            App.Sel = Me
            App.ActCell = New Range(Ws, New Rect(B.R1, B.C1, B.R1, B.C1))
            Return True
        End Function
        Public Function ClearContents() As Object
            For Each x In A
                Ws.FreeArrays(x)
                For Each k In Ws.Store.Where(Function(p) x.Has(New Rect(CInt(p.Key \ 20000), CInt(p.Key Mod 20000), CInt(p.Key \ 20000), CInt(p.Key Mod 20000)))).ToList()
                    If k.Value.F IsNot Nothing Then App.Drop(k.Value.F)
                    Ws.Store.Remove(k.Key)
                Next
                App.Changed(Ws, x)
            Next
            Return True
        End Function
        Public Function Calculate() As Object
            For Each f In App.Formulas
                If f.Ws Is Ws AndAlso A.Any(Function(x) x.Hits(f.Blk)) Then f.Dirty = True
            Next
            App.RunCalc()
            Return True
        End Function
        ''' <summary>All cells on this sheet that the range's formulas read, directly or through other formulas.</summary>
        Public ReadOnly Property Precedents As Range
            Get
                Dim found As New List(Of Rect), todo As New Queue(Of Rect)(A), seen As New HashSet(Of Fml)
                While todo.Count > 0
                    Dim x = todo.Dequeue()
                    For Each f In App.Formulas.ToArray()
                        If f.Ws IsNot Ws OrElse Not f.Blk.Hits(x) OrElse Not seen.Add(f) Then Continue For
                        For Each p In f.Prec
                            If p.Key Is Ws AndAlso Not found.Contains(p.Value) Then
                                found.Add(p.Value)
                                todo.Enqueue(p.Value)
                            End If
                        Next
                    Next
                End While
                If found.Count = 0 Then Throw New InvalidOperationException("No cells were found.")
                Return New Range(Ws, found)
            End Get
        End Property
        ''' <summary>Copies to a destination, or to the clipboard for PasteSpecial / Worksheet.Paste.</summary>
        Public Function Copy(Optional Destination As Object = Nothing) As Object
            App.Clip = Me
            App.CutCopyMode = XlCutCopyMode.xlCopy
            ' Clip is left pointing at this range after a copy to a destination, so a later
            ' PasteSpecial can still paste it. Excel's Copy with a Destination leaves the
            ' clipboard as it was.
            If TypeOf Destination Is Range Then CType(Destination, Range).PasteSpecial() : App.CutCopyMode = False
            Return True
        End Function
        ''' <summary>Pastes the copied cells here (tiled when this block is a multiple of them); formulas move their relative references.</summary>
        Public Function PasteSpecial(Optional Paste As XlPasteType = XlPasteType.xlPasteAll, Optional Operation As XlPasteSpecialOperation = XlPasteSpecialOperation.xlPasteSpecialOperationNone,
                                     Optional SkipBlanks As Object = Nothing, Optional Transpose As Object = Nothing) As Object
            ' Operation, SkipBlanks and Transpose are ignored, so a paste never adds to or
            ' transposes the destination and always writes blank source cells.
            Dim src = App.Clip
            If src Is Nothing Then Throw New InvalidOperationException("Nothing to paste.")
            Dim s = src.B, sw = src.Ws
            Dim rows = If(B.Rows Mod s.Rows = 0, B.Rows, s.Rows), cols = If(B.Cols Mod s.Cols = 0, B.Cols, s.Cols)
            Dim dst As New Rect(B.R1, B.C1, B.R1 + rows - 1, B.C1 + cols - 1)
            Dim vals = If(Paste = XlPasteType.xlPasteFormats, Nothing, sw.Block(s, 0))
            Dim cells(s.Rows - 1, s.Cols - 1) As Cell
            For i = 0 To s.Rows - 1
                For j = 0 To s.Cols - 1
                    cells(i, j) = sw.GetCell(s.R1 + i, s.C1 + j, False)
                Next
            Next
            Dim arrays = App.Formulas.Where(Function(f) f.Ws Is sw AndAlso f.IsArray AndAlso s.Has(f.Blk)).ToList()
            Dim styles = sw.Styles.Where(Function(x) x.R.Hits(s)).ToList()
            If vals IsNot Nothing Then
                Dim formulas = Paste = XlPasteType.xlPasteAll OrElse Paste = XlPasteType.xlPasteFormulas
                Ws.Write(dst, Function(i, j)
                                  Dim si = i Mod s.Rows, sj = j Mod s.Cols, c = cells(si, sj)
                                  If formulas AndAlso c IsNot Nothing AndAlso c.F IsNot Nothing AndAlso Not c.F.IsArray Then Return Parser.ShiftFormula(c.F.Text, dst.R1 + i - s.R1 - si, dst.C1 + j - s.C1 - sj)
                                  If TypeOf vals(si, sj) Is String AndAlso CStr(vals(si, sj)).StartsWith("=") Then Return "'" & CStr(vals(si, sj))
                                  Return vals(si, sj)
                              End Function)
                If formulas Then
                    For ti = 0 To rows \ s.Rows - 1
                        For tj = 0 To cols \ s.Cols - 1
                            Dim dr = dst.R1 + ti * s.Rows - s.R1, dc = dst.C1 + tj * s.Cols - s.C1
                            For Each f In arrays
                                Ws.WriteArray(f.Blk.Shift(dr, dc), Parser.ShiftFormula(f.Text, dr, dc))
                            Next
                        Next
                    Next
                End If
            End If
            If Paste = XlPasteType.xlPasteAll OrElse Paste = XlPasteType.xlPasteFormats Then
                For ti = 0 To rows \ s.Rows - 1
                    For tj = 0 To cols \ s.Cols - 1
                        Dim dr = dst.R1 + ti * s.Rows - s.R1, dc = dst.C1 + tj * s.Cols - s.C1
                        For Each x In styles
                            Dim c As New Rect(Math.Max(x.R.R1, s.R1), Math.Max(x.R.C1, s.C1), Math.Min(x.R.R2, s.R2), Math.Min(x.R.C2, s.C2))
                            Ws.Styles.Add(New StyleRec With {.R = c.Shift(dr, dc), .K = x.K, .V = x.V})
                        Next
                    Next
                Next
            End If
            Return True
        End Function
        ''' <summary>Replaces text in the formulas and text constants of the range (case ignored).</summary>
        Public Function Replace(What As Object, Replacement As Object, Optional LookAt As Object = Nothing, Optional SearchOrder As Object = Nothing, Optional MatchCase As Object = Nothing,
                                Optional MatchByte As Object = Nothing, Optional SearchFormat As Object = Nothing, Optional ReplaceFormat As Object = Nothing) As Boolean
            Dim w = CStr(What), rp = CStr(Replacement)
            ' LookAt, MatchCase and the other options are ignored, so every match is a
            ' case-insensitive part-of-cell match, whatever Excel would do with those arguments.
            Dim sub1 = Function(t As String) Regex.Replace(t, Regex.Escape(w), rp.Replace("$", "$$"), RegexOptions.IgnoreCase)
            For Each x In A
                Dim arrays As New HashSet(Of Fml)
                For Each k In Ws.Store.Where(Function(p) x.Has(New Rect(CInt(p.Key \ 20000), CInt(p.Key Mod 20000), CInt(p.Key \ 20000), CInt(p.Key Mod 20000)))).ToList()
                    Dim r = CInt(k.Key \ 20000), c = CInt(k.Key Mod 20000), f = k.Value.F
                    If f IsNot Nothing AndAlso f.IsArray Then
                        arrays.Add(f)
                    ElseIf f IsNot Nothing Then
                        If f.Text.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0 Then Ws.Write(New Rect(r, c, r, c), Function(i, j) sub1(f.Text))
                    ElseIf TypeOf k.Value.V Is String AndAlso CStr(k.Value.V).IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0 Then
                        Dim t = sub1(CStr(k.Value.V))
                        Ws.Write(New Rect(r, c, r, c), Function(i, j) t)
                    End If
                Next
                For Each f In arrays
                    If f.Text.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0 AndAlso x.Has(f.Blk) Then Ws.WriteArray(f.Blk, sub1(f.Text))
                Next
            Next
            Return True
        End Function
        ''' <summary>Excel's Insert Function dialog; with no user here it only selects the cell it would open on.</summary>
        Public Function FunctionWizard() As Object
            Return [Select]()
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Dim l As New List(Of Range)
            For Each x In A
                If Mode = 1 Then
                    For r = x.R1 To x.R2
                        l.Add(New Range(Ws, New Rect(r, x.C1, r, x.C2)))
                    Next
                ElseIf Mode = 2 Then
                    For c = x.C1 To x.C2
                        l.Add(New Range(Ws, New Rect(x.R1, c, x.R2, c)))
                    Next
                Else
                    For r = x.R1 To x.R2
                        For c = x.C1 To x.C2
                            l.Add(New Range(Ws, New Rect(r, c, r, c)))
                        Next
                    Next
                End If
            Next
            Return l.GetEnumerator()
        End Function
    End Class

    Public Class Areas
        Private ReadOnly R As Range
        Friend Sub New(r As Range)
            Me.R = r
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return R.A.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Integer) As Range
            Get
                Return New Range(R.Ws, R.A(Index - 1))
            End Get
        End Property
    End Class

    ''' <summary>A format of a range kept as records on its sheet: reads give the top-left cell's setting.</summary>
    Public MustInherit Class FormatView
        Friend ReadOnly Rg As Range, P As String
        Private ReadOnly Own As Dictionary(Of String, Object)
        ''' <summary>Over a range's cells; with no range (chart and text fonts) it keeps its own settings.</summary>
        Friend Sub New(r As Range, prefix As String)
            Rg = r : P = prefix
            If r Is Nothing Then Own = New Dictionary(Of String, Object)
        End Sub
        Friend Function G(k As String, d As Object) As Object
            If Own IsNot Nothing Then Return If(Own.ContainsKey(k), Own(k), d)
            Return Rg.Ws.Style(Rg.A(0).R1, Rg.A(0).C1, P & k, d)
        End Function
        Friend Sub S(k As String, v As Object)
            If Own IsNot Nothing Then Own(k) = v : Return
            For Each x In Rg.A
                Rg.Ws.SetStyle(x, P & k, v)
            Next
        End Sub
    End Class

    Public Class Interior
        Inherits FormatView
        Friend Sub New(r As Range)
            MyBase.New(r, "Interior.")
        End Sub
        Public Property Color As Object
            Get
                Return G("Color", 16777215.0)
            End Get
            Set(v As Object)
                S("Color", v)
            End Set
        End Property
    End Class

    Public Class Font
        Inherits FormatView
        Friend Sub New(r As Range)
            MyBase.New(r, "Font.")
        End Sub
        Public Property Name As Object
            Get
                Return G("Name", "Calibri")
            End Get
            Set(v As Object)
                S("Name", v)
            End Set
        End Property
        Public Property Size As Object
            Get
                Return G("Size", 11.0)
            End Get
            Set(v As Object)
                S("Size", v)
            End Set
        End Property
        Public Property Color As Object
            Get
                Return G("Color", 0.0)
            End Get
            Set(v As Object)
                S("Color", v)
            End Set
        End Property
        Public Property ColorIndex As Object
            Get
                Return G("ColorIndex", 1)
            End Get
            Set(v As Object)
                S("ColorIndex", v)
            End Set
        End Property
        Public Property Bold As Object
            Get
                Return G("Bold", False)
            End Get
            Set(v As Object)
                S("Bold", v)
            End Set
        End Property
        Public Property Italic As Object
            Get
                Return G("Italic", False)
            End Get
            Set(v As Object)
                S("Italic", v)
            End Set
        End Property
        Public Property Underline As Object
            Get
                Return G("Underline", XlUnderlineStyle.xlUnderlineStyleNone)
            End Get
            Set(v As Object)
                S("Underline", v)
            End Set
        End Property
    End Class

    Public Class Borders
        Inherits FormatView
        Friend Sub New(r As Range)
            MyBase.New(r, "")
        End Sub
        Default Public ReadOnly Property Item(Index As XlBordersIndex) As Border
            Get
                Return New Border(Rg, Index)
            End Get
        End Property
        Private ReadOnly Property All As IEnumerable(Of Border)
            Get
                Return {XlBordersIndex.xlEdgeLeft, XlBordersIndex.xlEdgeTop, XlBordersIndex.xlEdgeBottom, XlBordersIndex.xlEdgeRight, XlBordersIndex.xlInsideVertical, XlBordersIndex.xlInsideHorizontal}.Select(Function(i) Item(i))
            End Get
        End Property
        Public Property LineStyle As Object
            Get
                ' Only the left edge is read, whereas Excel returns Null when the range's borders
                ' differ.
                Return Item(XlBordersIndex.xlEdgeLeft).LineStyle
            End Get
            Set(v As Object)
                For Each x In All : x.LineStyle = v : Next
            End Set
        End Property
        Public Property Color As Object
            Get
                Return Item(XlBordersIndex.xlEdgeLeft).Color
            End Get
            Set(v As Object)
                For Each x In All : x.Color = v : Next
            End Set
        End Property
    End Class

    Public Class Border
        Inherits FormatView
        Friend Sub New(r As Range, i As XlBordersIndex)
            MyBase.New(r, "Border" & CInt(i) & ".")
        End Sub
        Public Property LineStyle As Object
            Get
                Return G("LineStyle", XlLineStyle.xlLineStyleNone)
            End Get
            Set(v As Object)
                S("LineStyle", v)
            End Set
        End Property
        Public Property Weight As Object
            Get
                Return G("Weight", XlBorderWeight.xlThin)
            End Get
            Set(v As Object)
                S("Weight", v)
            End Set
        End Property
        Public Property Color As Object
            Get
                Return G("Color", 0.0)
            End Get
            Set(v As Object)
                S("Color", v)
            End Set
        End Property
    End Class

    ''' <summary>A cell comment: its text and the shape that shows it.</summary>
    Public Class Comment
        Private ReadOnly Cell As Range
        Private _text As String = ""
        Public Property Visible As Boolean
        Public ReadOnly Property Shape As Shape
        Friend Sub New(c As Range)
            Cell = c
            Shape = New Shape(Nothing)
        End Sub
        ''' <summary>The text.</summary>
        Public Function Text() As String
            Return _text
        End Function
        ''' <summary>Sets the text.</summary>
        Public Sub Text(Text As Object)
            _text = CStr(Text)
        End Sub
        Public Sub Delete()
            Cell.Ws.Notes.Remove(Worksheet.Key(Cell.Row, Cell.Column))
        End Sub
    End Class

End Namespace
