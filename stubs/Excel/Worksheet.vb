' Stand-in for Excel: a worksheet and its cells, formats and comments, kept in memory.
Imports Microsoft.Office.Core
Namespace Microsoft.Office.Interop.Excel

    Friend Class StyleRec
        Public R As Rect, K As String, V As Object
    End Class

    Public Class Worksheet
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Store As New Dictionary(Of Long, Cell)
        Friend ReadOnly Styles As New List(Of StyleRec)
        Friend ReadOnly Notes As New Dictionary(Of Long, Comment)
        Friend ReadOnly Charts As ChartObjects
        Private _name As String
        Public ReadOnly Property Shapes As Shapes

        Friend Sub New(b As Workbook, n As String)
            Book = b : _name = n : Charts = New ChartObjects(Me) : Shapes = New Shapes(Me)
        End Sub
        Friend ReadOnly Property App As _Application
            Get
                Return Book.Ap
            End Get
        End Property
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(v As String)
                Dim o = Book.FindSheet(v)
                If o IsNot Nothing AndAlso o IsNot Me Then Throw New ArgumentException("That name is already taken: " & v)
                If v = "" OrElse v.Length > 31 OrElse v.IndexOfAny("[]:*?/\".ToCharArray()) >= 0 Then Throw New ArgumentException("Invalid sheet name: " & v)
                _name = v
            End Set
        End Property
        Public Sub Activate()
            Book.Activate()
            If Book.ActSheet IsNot Me Then
                Book.ActSheet = Me
                ' On each activation, the selection resets to A1 and the active cell is cleared;
                ' Excel instead restores the selection the sheet had when it was last active.
                App.Sel = New Range(Me, New Rect(1, 1, 1, 1)) : App.ActCell = Nothing
            End If
        End Sub
        Public Sub Delete()
            ' The sheet is removed at once, with no confirmation prompt, even when it is the
            ' workbook's last sheet; Excel asks first while alerts are on, and it refuses to
            ' delete the only visible sheet.
            Book.Worksheets.L.Remove(Me)
            For Each f In App.Formulas.Where(Function(x) x.Ws Is Me).ToArray()
                App.Drop(f)
            Next
            If Book.ActSheet Is Me AndAlso Book.Worksheets.L.Count > 0 Then Book.Worksheets.L(0).Activate()
        End Sub
        ''' <summary>Range("A1"), Range("A1:B2"), Range("A1,C3"), Range(cell1, cell2) (strings or Ranges).</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = ToRange(Cell1)
                If Cell2 Is Nothing OrElse IsMissing(Cell2) Then Return a
                Dim b = ToRange(Cell2)
                Return New Range(Me, New Rect(Math.Min(a.A(0).R1, b.A(0).R1), Math.Min(a.A(0).C1, b.A(0).C1), Math.Max(a.A(0).R2, b.A(0).R2), Math.Max(a.A(0).C2, b.A(0).C2)))
            End Get
        End Property
        Private Function ToRange(x As Object) As Range
            If TypeOf x Is Range Then Return CType(x, Range)
            Dim s = CStr(x).Trim()
            If s.StartsWith("=") Then s = s.Substring(1)
            Dim areas As New List(Of Rect), ws As Worksheet = Me
            For Each part In s.Split(","c)
                part = part.Trim()
                Dim bang = part.LastIndexOf("!"c)
                If bang >= 0 Then
                    ws = Book.FindSheet(part.Substring(0, bang).Trim("'"c).Replace("''", "'"))
                    If ws Is Nothing Then Throw New ArgumentException("No sheet in " & part)
                    part = part.Substring(bang + 1)
                End If
                Dim ends = part.Split(":"c)
                Dim a = Parser.ParseCellOrLine(ends(0)), b = Parser.ParseCellOrLine(ends(ends.Length - 1))
                areas.Add(New Rect(Math.Min(a.R1, b.R1), Math.Min(a.C1, b.C1), Math.Max(a.R2, b.R2), Math.Max(a.C2, b.C2)))
            Next
            Return New Range(ws, areas)
        End Function
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, New Rect(1, 1, Rect.MaxR, Rect.MaxC))
            End Get
        End Property
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, New Rect(1, 1, Rect.MaxR, Rect.MaxC)) With {.Mode = 2}
            End Get
        End Property
        ''' <summary>The block from A1 to the last used cell.</summary>
        Public ReadOnly Property UsedRange As Range
            Get
                ' The block always starts at A1, and only cells holding a value or formula count,
                ' so an empty sheet gives A1; Excel's UsedRange starts at the first used cell and
                ' also counts cells that only carry formatting.
                Dim r = 1, c = 1
                For Each k In Store
                    If k.Value.V Is Nothing AndAlso k.Value.F Is Nothing Then Continue For
                    r = Math.Max(r, CInt(k.Key \ 20000)) : c = Math.Max(c, CInt(k.Key Mod 20000))
                Next
                Return New Range(Me, New Rect(1, 1, r, c))
            End Get
        End Property
        ''' <summary>ChartObjects() gives the collection, ChartObjects(i) one chart object.</summary>
        Public Function ChartObjects(Optional Index As Object = Nothing) As Object
            If Index Is Nothing OrElse IsMissing(Index) Then Return Charts
            Return Charts.Item(Index)
        End Function
        ''' <summary>Evaluates a formula or a reference against this sheet (a reference gives a Range).</summary>
        Public Function Evaluate(Name As Object) As Object
            Dim r = App.EvalText(CStr(Name), Me)
            Return If(TypeOf r Is Object(,), OneBased(CType(r, Object(,))), r)
        End Function
        ''' <summary>Pastes what was copied: cells (to the destination or the selection), else a picture shape.</summary>
        Public Sub Paste(Optional Destination As Object = Nothing, Optional Link As Object = Nothing)
            ' Link is ignored here; in Excel, passing True links the pasted data to its source.
            Dim dst = If(TryCast(Destination, Range), TryCast(App.Selection, Range))
            If App.Clip IsNot Nothing AndAlso dst IsNot Nothing Then
                dst.PasteSpecial()
            Else
                Shapes.AddShape()
            End If
        End Sub

        ' --- cells ---
        Friend Shared Function Key(r As Integer, c As Integer) As Long
            Return CLng(r) * 20000 + c
        End Function
        Friend Function GetCell(r As Integer, c As Integer, create As Boolean) As Cell
            Dim x As Cell = Nothing
            If Not Store.TryGetValue(Key(r, c), x) AndAlso create Then x = New Cell : Store(Key(r, c)) = x
            Return x
        End Function
        ''' <summary>A cell's value; during a recalculation a dirty formula is computed first.</summary>
        Friend Function GetV(r As Integer, c As Integer) As Object
            Dim x = GetCell(r, c, False)
            If x Is Nothing Then Return Nothing
            If x.F IsNot Nothing AndAlso x.F.Dirty AndAlso App.InCalc Then App.Compute(x.F)
            Return x.V
        End Function
        ''' <summary>The values of a block as Object(,) with lower bound 0 or 1 (dates: numbers in date-formatted cells given as Date).</summary>
        Friend Function Block(b As Rect, lb As Integer, Optional dates As Boolean = False) As Object(,)
            Dim m = CType(Array.CreateInstance(GetType(Object), {b.Rows, b.Cols}, {lb, lb}), Object(,))
            For r = 0 To b.Rows - 1
                For c = 0 To b.Cols - 1
                    m(r + lb, c + lb) = If(dates, DateV(b.R1 + r, b.C1 + c), GetV(b.R1 + r, b.C1 + c))
                Next
            Next
            Return m
        End Function
        Friend Function DateV(r As Integer, c As Integer) As Object
            Dim v = GetV(r, c)
            If TypeOf v Is Double AndAlso IsDateFormat(CStr(Style(r, c, "NumberFormat", "General"))) Then Return Date.FromOADate(CDbl(v))
            Return v
        End Function
        Friend Shared Function IsDateFormat(f As String) As Boolean
            Return Text.RegularExpressions.Regex.IsMatch(Text.RegularExpressions.Regex.Replace(f, "\[[^\]]*\]|""[^""]*""", ""), "(?i)(yy|d.*m|m.*d|h:|mmm)")
        End Function
        ''' <summary>Removes the array formulas lying inside b; refuses to change part of an array.</summary>
        Friend Sub FreeArrays(b As Rect)
            For Each f In App.Formulas.Where(Function(x) x.Ws Is Me AndAlso x.IsArray AndAlso x.Blk.Hits(b)).ToArray()
                If Not b.Has(f.Blk) Then Throw New InvalidOperationException("You can't change part of an array.")
                App.Drop(f)
                For r = f.Blk.R1 To f.Blk.R2
                    For c = f.Blk.C1 To f.Blk.C2
                        Dim x = GetCell(r, c, False)
                        If x IsNot Nothing Then x.F = Nothing : x.V = Nothing
                    Next
                Next
            Next
        End Sub
        ''' <summary>Puts one input into a cell as typed in Excel: "=..." is a formula (returned, not yet computed).</summary>
        Friend Function SetInput(r As Integer, c As Integer, v As Object) As Fml
            Dim x = GetCell(r, c, True)
            If x.F IsNot Nothing Then App.Drop(x.F) : x.F = Nothing
            If TypeOf v Is Range Then v = Deref(v)
            x.V = Nothing
            If IsMissing(v) Then Return Nothing
            If TypeOf v Is String Then
                Dim s = CStr(v)
                If s.Length > 1 AndAlso s(0) = "="c Then
                    Dim f As New Fml With {.Text = s, .Tree = Parse(s), .Ws = Me, .Blk = New Rect(r, c, r, c), .Dirty = True}
                    App.Formulas.Add(f) : x.F = f
                    Return f
                End If
                If s.StartsWith("'") Then x.V = s.Substring(1) Else x.V = Typed(s)
                If TypeOf x.V Is String AndAlso CStr(x.V) = "" Then x.V = Nothing
                If TypeOf x.V Is Date Then v = x.V : x.V = CDate(v).ToOADate()
            Else
                x.V = Norm(v)
            End If
            ' A date is kept as its serial number and shown through a date format, as Excel does.
            If TypeOf v Is Date AndAlso Not IsDateFormat(CStr(Style(r, c, "NumberFormat", "General"))) Then SetStyle(New Rect(r, c, r, c), "NumberFormat", If(CDate(v).TimeOfDay.Ticks = 0, "m/d/yyyy", "m/d/yyyy h:mm"))
            Return Nothing
        End Function
        Friend Shared Function Parse(s As String) As Node
            Try
                Return Parser.Parse(s)
            Catch ex As FormatException
                Throw New ArgumentException("The formula contains an error: " & s, ex)
            End Try
        End Function
        ''' <summary>Writes inputs to a block (value(i, j) for each cell), then computes new formulas and what depends on the block.</summary>
        Friend Sub Write(b As Rect, value As Func(Of Integer, Integer, Object))
            FreeArrays(b)
            Dim made As New List(Of Fml)
            For r = b.R1 To b.R2
                For c = b.C1 To b.C2
                    Dim f = SetInput(r, c, value(r - b.R1, c - b.C1))
                    If f IsNot Nothing Then made.Add(f)
                Next
            Next
            App.Changed(Me, b)
            For Each f In made
                If f.Dirty AndAlso Not f.Gone Then App.Compute(f)
            Next
        End Sub
        ''' <summary>Enters one array formula over a block.</summary>
        Friend Sub WriteArray(b As Rect, text As String)
            FreeArrays(b)
            If Not text.StartsWith("=") Then text = "=" & text
            Dim f As New Fml With {.Text = text, .Tree = Parse(text), .Ws = Me, .Blk = b, .IsArray = True, .Dirty = True}
            For r = b.R1 To b.R2
                For c = b.C1 To b.C2
                    Dim x = GetCell(r, c, True)
                    If x.F IsNot Nothing Then App.Drop(x.F)
                    x.F = f
                Next
            Next
            App.Formulas.Add(f)
            App.Changed(Me, b)
            If f.Dirty AndAlso Not f.Gone Then App.Compute(f)
        End Sub

        ' --- formats: records of (block, key, value); the last record covering a cell wins ---
        Friend Function Style(r As Integer, c As Integer, k As String, dflt As Object) As Object
            For i = Styles.Count - 1 To 0 Step -1
                Dim s = Styles(i)
                If s.K = k AndAlso s.R.R1 <= r AndAlso r <= s.R.R2 AndAlso s.R.C1 <= c AndAlso c <= s.R.C2 Then Return s.V
            Next
            Return dflt
        End Function
        Friend Sub SetStyle(b As Rect, k As String, v As Object)
            Styles.RemoveAll(Function(s) s.K = k AndAlso b.Has(s.R))
            Styles.Add(New StyleRec With {.R = b, .K = k, .V = v})
        End Sub
    End Class

End Namespace
