' Stand-in for System.Windows.Forms.DataVisualization.Charting (MSChart), whose Mono copy throws NotImplementedException
' from BeginInit, AddXY and most other members: the chart model the add-in fills, drawn with GDI+.

Namespace System.Windows.Forms.DataVisualization.Charting

    Public Enum SeriesChartType
        Point = 0 : Line = 1 : Column = 2 : SplineRange = 3 : BoxPlot = 4
    End Enum
    Public Enum MarkerStyle
        None = 0 : Circle = 1
    End Enum
    Public Enum ChartDashStyle
        Dash = 0 : Solid = 1
    End Enum
    Public Enum GradientStyle
        None = 0 : LeftRight = 1
    End Enum
    Public Enum Docking
        Right = 0 : Bottom = 1
    End Enum
    Public Enum ChartImageFormat
        Jpeg
    End Enum

    <Serializable> Public MustInherit Class ChartNamedElement
        Public Property Name As String = ""
    End Class

    <Serializable> Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
        Inherits Collection(Of T)
        Private ReadOnly _prefix As String
        Sub New(prefix As String)
            _prefix = prefix
        End Sub
        ''' <summary>
        ''' A name that no element has gives Nothing here, whereas MSChart's indexer by name throws
        ''' an ArgumentException.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(name As String) As T
            Get
                Return Me.FirstOrDefault(Function(x) x.Name = name)
            End Get
        End Property
        ''' <summary>
        ''' Only an empty name is replaced, by the prefix and the first free number (Series1,
        ''' Series2...). A name already taken is still inserted, and the indexer then finds the
        ''' first element holding it. MSChart instead rejects a duplicate name with an
        ''' ArgumentException.
        ''' </summary>
        Protected Overrides Sub InsertItem(index As Integer, item As T)
            If item.Name = "" Then
                Dim n = Count + 1
                While Me(_prefix & n) IsNot Nothing : n += 1 : End While
                item.Name = _prefix & n
            End If
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    <Serializable> Public Class Grid
        Public Property Enabled As Boolean = True
        Public Property LineColor As Color = Color.Black
        Public Property LineWidth As Integer = 1
        Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property Interval As Double
    End Class
    <Serializable> Public Class LabelStyle
        Public Property Interval As Double
    End Class

    ''' <summary>An axis: its range (NaN = from the data), grid, ticks and title.</summary>
    <Serializable> Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
        Public Property Interval As Double
        Public Property IsStartedFromZero As Boolean = True
        Public Property Title As String = ""
        Public Property MajorGrid As New Grid
        Public Property MajorTickMark As New Grid
        Public Property LabelStyle As New LabelStyle
        Public Property LabelAutoFitMaxFontSize As Integer = 10
        ''' <summary>Rounds the set limits outward to whole steps of a 1-2-5 interval.</summary>
        Public Sub RoundAxisValues()
            If Double.IsNaN(Minimum) OrElse Double.IsNaN(Maximum) OrElse Maximum <= Minimum Then Return
            Dim st = NiceStep(Maximum - Minimum)
            Minimum = Math.Floor(Minimum / st) * st
            Maximum = Math.Ceiling(Maximum / st) * st
        End Sub
        Friend Shared Function NiceStep(span As Double) As Double
            If span <= 0 OrElse Double.IsNaN(span) OrElse Double.IsInfinity(span) Then Return 1
            Dim raw = span / 5, p = Math.Pow(10, Math.Floor(Math.Log10(raw))), f = raw / p
            Return p * If(f < 1.5, 1, If(f < 3.5, 2, If(f < 7.5, 5, 10)))
        End Function
    End Class

    <Serializable> Public Class ChartArea
        Inherits ChartNamedElement
        Sub New()
        End Sub
        Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property AxisX As New Axis
        Public Property AxisY As New Axis
        Public Property BackColor As Color = Color.Transparent
    End Class

    <Serializable> Public Class Title
        Inherits ChartNamedElement
        Public Property Text As String = ""
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
    End Class

    <Serializable> Public Class Legend
        Inherits ChartNamedElement
        Public Property Font As Font = New Font("Microsoft Sans Serif", 8)
        Public Property Docking As Docking = Docking.Right
        Public Property Alignment As StringAlignment = StringAlignment.Near
    End Class

    ''' <summary>The look of a series or of one of its points; a point takes its series' look where it sets none.</summary>
    <Serializable> Public Class DataPointCustomProperties
        Inherits ChartNamedElement
        Friend ReadOnly Custom As New Dictionary(Of String, String)
        Public Property Color As Color = Color.Empty
        Public Property BackSecondaryColor As Color = Color.Empty
        Public Property BackGradientStyle As GradientStyle
        Public Property BorderWidth As Integer = 1
        Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.Solid
        Public Property MarkerStyle As MarkerStyle
        Public Property MarkerSize As Integer = 5
        Public Property MarkerColor As Color = Color.Empty
        Public Property MarkerBorderColor As Color = Color.Empty
        Public Property ToolTip As String = ""
        Public Property IsVisibleInLegend As Boolean = True
        Public Sub SetCustomProperty(name As String, propertyValue As String)
            Custom(name) = propertyValue
        End Sub
        Default Public Property Item(name As String) As String
            Get
                Return If(Custom.ContainsKey(name), Custom(name), Nothing)
            End Get
            Set(value As String)
                SetCustomProperty(name, value)
            End Set
        End Property
    End Class

    <Serializable> Public Class DataPoint
        Inherits DataPointCustomProperties
        Public Property XValue As Double
        Public Property YValues As Double()
        Public Property IsEmpty As Boolean
    End Class

    ''' <summary>Points of a series; a point added with a text X takes its 1-based index as X.</summary>
    <Serializable> Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Public Function AddXY(xValue As Object, ParamArray yValue As Object()) As Integer
            Dim p As New DataPoint With {.YValues = yValue.Select(Function(v) If(v Is Nothing OrElse TypeOf v Is DBNull, Double.NaN, Convert.ToDouble(v))).ToArray()}
            Dim d As Double
            If TypeOf xValue Is Date Then
                p.XValue = CDate(xValue).ToOADate()
            ElseIf TypeOf xValue Is String AndAlso Not IsNumeric(xValue) Then
                p.XValue = Count + 1
            ElseIf Double.TryParse(Convert.ToString(xValue, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                p.XValue = d
            End If
            p.IsEmpty = p.YValues.Any(Function(v) Double.IsNaN(v))
            Add(p)
            Return Count - 1
        End Function
    End Class

    <Serializable> Public Class Series
        Inherits DataPointCustomProperties
        Sub New()
        End Sub
        Sub New(name As String)
            Me.Name = name
        End Sub
        Public Property ChartType As SeriesChartType = SeriesChartType.Column
        Public Property ChartArea As String = ""
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    <Serializable> Public Class SeriesCollection
        Inherits ChartNamedElementCollection(Of Series)
        Sub New()
            MyBase.New("Series")
        End Sub
    End Class
    <Serializable> Public Class ChartAreaCollection
        Inherits ChartNamedElementCollection(Of ChartArea)
        Sub New()
            MyBase.New("ChartArea")
        End Sub
    End Class
    <Serializable> Public Class TitleCollection
        Inherits ChartNamedElementCollection(Of Title)
        Sub New()
            MyBase.New("Title")
        End Sub
        ''' <summary>Adds a title showing the given text.</summary>
        Public Overloads Function Add(text As String) As Title
            Dim t As New Title With {.Text = text}
            Add(t)
            Return t
        End Function
    End Class
    <Serializable> Public Class LegendCollection
        Inherits ChartNamedElementCollection(Of Legend)
        Sub New()
            MyBase.New("Legend")
        End Sub
    End Class

    ''' <summary>Saves the chart's content to a stream and loads it into another chart (the zoom window's copy).</summary>
    Public Class ChartSerializer
        Private ReadOnly _chart As Chart
        Friend Sub New(c As Chart)
            _chart = c
        End Sub
        ''' <summary>
        ''' This writes a BinaryFormatter graph, not the XML that MSChart's serializer writes by
        ''' default, so only this class's Load reads it back. There is no Content or Format setting
        ''' to choose what is saved.
        ''' </summary>
        Public Sub Save(stream As IO.Stream)
            Dim c = _chart
            Call New BinaryFormatter().Serialize(stream, New Object() {c.ChartAreas.ToList(), c.Series.ToList(), c.Titles.ToList(), c.Legends.ToList(), c.BackColor})
        End Sub
        Public Sub Load(stream As IO.Stream)
            If stream.CanSeek Then stream.Position = 0
            Dim o = CType(New BinaryFormatter().Deserialize(stream), Object())
            Dim c = _chart
            Refill(c.ChartAreas, o(0)) : Refill(c.Series, o(1)) : Refill(c.Titles, o(2)) : Refill(c.Legends, o(3))
            c.BackColor = CType(o(4), Color)
            c.Invalidate()
        End Sub
        Private Shared Sub Refill(Of T)(col As Collection(Of T), items As Object)
            col.Clear()
            For Each x In CType(items, List(Of T)) : col.Add(x) : Next
        End Sub
    End Class

    Public Class DataManipulator
        Private ReadOnly _chart As Chart
        Friend Sub New(c As Chart)
            _chart = c
        End Sub
        ''' <summary>One table per series, named after it, with columns X and Y (Y2, Y3... for more Y values).</summary>
        Public Function ExportSeriesValues() As DataSet
            Dim ds As New DataSet
            For Each s In _chart.Series
                Dim t = ds.Tables.Add(s.Name), ny = If(s.Points.Count = 0, 1, s.Points.Max(Function(p) p.YValues.Length))
                t.Columns.Add("X", GetType(Double))
                For k = 1 To ny : t.Columns.Add(If(k = 1, "Y", "Y" & k), GetType(Double)) : Next
                For Each p In s.Points
                    Dim row = New Object(ny) {}
                    row(0) = p.XValue
                    For k = 0 To ny - 1 : row(k + 1) = If(k < p.YValues.Length, p.YValues(k), Double.NaN) : Next
                    t.Rows.Add(row)
                Next
            Next
            Return ds
        End Function
    End Class

    ''' <summary>The chart control: its areas, series, titles and legends, drawn on paint or into an image.</summary>
    Public Class Chart
        Inherits Control
        Implements ISupportInitialize
        Public ReadOnly Property Series As New SeriesCollection
        Public ReadOnly Property ChartAreas As New ChartAreaCollection
        Public ReadOnly Property Titles As New TitleCollection
        Public ReadOnly Property Legends As New LegendCollection
        Public ReadOnly Property Serializer As ChartSerializer
        Public ReadOnly Property DataManipulator As DataManipulator
        Private Shared ReadOnly Palette As Color() = {Color.FromArgb(65, 140, 240), Color.FromArgb(252, 180, 65), Color.FromArgb(224, 64, 10), Color.FromArgb(5, 100, 146), Color.FromArgb(191, 191, 191), Color.FromArgb(26, 59, 105)}
        Sub New()
            _Serializer = New ChartSerializer(Me)
            _DataManipulator = New DataManipulator(Me)
            BackColor = Color.White
            DoubleBuffered = True
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
        Public Sub SaveImage(stream As IO.Stream, format As ChartImageFormat)
            Using bm As New Bitmap(Math.Max(Width, 1), Math.Max(Height, 1))
                Using g = Graphics.FromImage(bm)
                    Draw(g, New Rectangle(0, 0, bm.Width, bm.Height))
                End Using
                bm.Save(stream, Imaging.ImageFormat.Jpeg)
            End Using
        End Sub
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Draw(e.Graphics, ClientRectangle)
        End Sub

        ' Titles on top, then each area stacked vertically: grid, axes, the series of that area.
        Private Sub Draw(g As Graphics, r As Rectangle)
            g.Clear(BackColor)
            g.SmoothingMode = SmoothingMode.AntiAlias
            Dim y = r.Top + 2
            For Each t In Titles.Where(Function(x) x.Text <> "")
                Dim sz = g.MeasureString(t.Text, t.Font)
                g.DrawString(t.Text, t.Font, Brushes.Black, r.Left + (r.Width - sz.Width) / 2, y)
                y += CInt(sz.Height)
            Next
            If ChartAreas.Count = 0 Then Return
            Dim h = (r.Bottom - y) \ ChartAreas.Count
            For i = 0 To ChartAreas.Count - 1
                Dim a = ChartAreas(i), first = (i = 0)
                DrawArea(g, a, New Rectangle(r.Left, y + i * h, r.Width, h), Series.Where(Function(s) s.ChartArea = a.Name OrElse (s.ChartArea = "" AndAlso first)).ToList())
            Next
        End Sub

        ' A box plot fed by other series (custom property BoxPlotSeries "A;B"): at x = 1, 2... the 10th/90th percentile whiskers,
        ' quartiles, mean and median of each named series.
        Private Function BoxPoints(s As Series) As List(Of DataPoint)
            Dim r As New List(Of DataPoint)
            For Each nm In s("BoxPlotSeries").Split(";"c)
                Dim src = Series(nm.Trim())
                Dim v = If(src Is Nothing, New List(Of Double), src.Points.Where(Function(q) Not q.IsEmpty).Select(Function(q) q.YValues(0)).Where(Function(d) Not Double.IsNaN(d)).OrderBy(Function(d) d).ToList())
                If v.Count = 0 Then Continue For
                Dim pc = Function(f As Double)
                             Dim h = f * (v.Count - 1), lo = CInt(Math.Floor(h))
                             Return v(lo) + (h - lo) * (v(Math.Min(lo + 1, v.Count - 1)) - v(lo))
                         End Function
                ' Whiskers are fixed at the 10th and 90th percentiles and the box at the 25th and
                ' 75th. MSChart reads the BoxPlotWhiskerPercentile and BoxPlotPercentile custom
                ' properties to change these limits, and this stub ignores them.
                r.Add(New DataPoint With {.XValue = r.Count + 1, .YValues = {pc(0.1), pc(0.9), pc(0.25), pc(0.75), v.Average(), pc(0.5)}})
            Next
            Return r
        End Function

        Private Sub DrawArea(g As Graphics, a As ChartArea, r As Rectangle, ss As List(Of Series))
            Dim pts = ss.SelectMany(Function(s) s.Points).Where(Function(p) Not p.IsEmpty).ToList()
            Dim x0 = If(Double.IsNaN(a.AxisX.Minimum), If(pts.Count = 0, 0, pts.Min(Function(p) p.XValue)), a.AxisX.Minimum)
            Dim x1 = If(Double.IsNaN(a.AxisX.Maximum), If(pts.Count = 0, 1, pts.Max(Function(p) p.XValue)), a.AxisX.Maximum)
            Dim y0 = If(Double.IsNaN(a.AxisY.Minimum), If(pts.Count = 0, 0, pts.Min(Function(p) p.YValues.Min())), a.AxisY.Minimum)
            Dim y1 = If(Double.IsNaN(a.AxisY.Maximum), If(pts.Count = 0, 1, pts.Max(Function(p) p.YValues.Max())), a.AxisY.Maximum)
            If a.AxisY.IsStartedFromZero AndAlso Double.IsNaN(a.AxisY.Minimum) Then y0 = Math.Min(y0, 0)
            If x1 <= x0 Then x1 = x0 + 1
            If y1 <= y0 Then y1 = y0 + 1
            Dim plot = Rectangle.FromLTRB(r.Left + 48, r.Top + 6, r.Right - 10, r.Bottom - 30)
            If plot.Width < 4 OrElse plot.Height < 4 Then Return
            If a.BackColor.A > 0 Then
                Using b As New SolidBrush(a.BackColor) : g.FillRectangle(b, plot) : End Using
            End If
            Dim sx = Function(v As Double) CSng(plot.Left + (v - x0) / (x1 - x0) * plot.Width)
            Dim sy = Function(v As Double) CSng(plot.Bottom - (v - y0) / (y1 - y0) * plot.Height)
            Using gp As New Pen(a.AxisX.MajorGrid.LineColor, a.AxisX.MajorGrid.LineWidth), gq As New Pen(a.AxisY.MajorGrid.LineColor, a.AxisY.MajorGrid.LineWidth)
                ' Axis.Interval, LabelStyle.Interval, MajorGrid.Interval, LineDashStyle and
                ' MajorTickMark are not read. Gridlines and labels always step by NiceStep of the
                ' span and are drawn as solid lines, whereas MSChart honours a set Interval and
                ' dash style.
                Dim st = Axis.NiceStep(x1 - x0), v = Math.Ceiling(x0 / st) * st
                While v <= x1 + st / 1000
                    If a.AxisX.MajorGrid.Enabled Then g.DrawLine(gp, sx(v), plot.Top, sx(v), plot.Bottom)
                    g.DrawString(v.ToString("G4"), Font, Brushes.Black, sx(v) - 10, plot.Bottom + 2)
                    v += st
                End While
                st = Axis.NiceStep(y1 - y0) : v = Math.Ceiling(y0 / st) * st
                While v <= y1 + st / 1000
                    If a.AxisY.MajorGrid.Enabled Then g.DrawLine(gq, plot.Left, sy(v), plot.Right, sy(v))
                    g.DrawString(v.ToString("G4"), Font, Brushes.Black, r.Left + 2, sy(v) - 6)
                    v += st
                End While
            End Using
            g.DrawRectangle(Pens.Black, plot)
            If a.AxisX.Title <> "" Then g.DrawString(a.AxisX.Title, Font, Brushes.Black, plot.Left + plot.Width \ 2 - 20, plot.Bottom + 14)
            If a.AxisY.Title <> "" Then g.DrawString(a.AxisY.Title, Font, Brushes.Black, r.Left + 2, r.Top)
            Dim k = 0
            For Each s In ss
                Dim c = If(s.Color.IsEmpty, Palette(Series.IndexOf(s) Mod Palette.Length), s.Color)
                Dim p = If(s.ChartType = SeriesChartType.BoxPlot AndAlso s.Custom.ContainsKey("BoxPlotSeries"), BoxPoints(s), s.Points.Where(Function(q) Not q.IsEmpty).ToList())
                Select Case s.ChartType
                    ' Columns are solid fills. BackGradientStyle, BackSecondaryColor and
                    ' BorderDashStyle are not read, although MSChart uses them to shade and
                    ' outline columns.
                    Case SeriesChartType.Column
                        Dim w = If(p.Count > 1, Math.Abs(sx(p(1).XValue) - sx(p(0).XValue)), plot.Width / 10.0F) * 0.9F
                        For Each q In p
                            Dim top = sy(Math.Max(q.YValues(0), Math.Max(y0, 0))), bot = sy(Math.Max(Math.Min(q.YValues(0), 0), y0))
                            Using b As New SolidBrush(If(q.Color.IsEmpty, c, q.Color)) : g.FillRectangle(b, sx(q.XValue) - w / 2, Math.Min(top, bot), w, Math.Abs(bot - top)) : End Using
                        Next
                    ' SplineRange and BoxPlot are both drawn as one vertical line over each
                    ' point's Y values, with a short tick at each value. MSChart instead draws a
                    ' filled band between two curves for SplineRange and a box with whiskers for
                    ' BoxPlot.
                    Case SeriesChartType.BoxPlot, SeriesChartType.SplineRange
                        Using pen As New Pen(c, s.BorderWidth)
                            For Each q In p
                                g.DrawLine(pen, sx(q.XValue), sy(q.YValues.Min()), sx(q.XValue), sy(q.YValues.Max()))
                                For Each yv In q.YValues : g.DrawLine(pen, sx(q.XValue) - 4, sy(yv), sx(q.XValue) + 4, sy(yv)) : Next
                            Next
                        End Using
                    Case Else
                        Dim isLine = s.ChartType = SeriesChartType.Line
                        If isLine AndAlso p.Count > 1 Then
                            Using pen As New Pen(c, s.BorderWidth) With {.DashStyle = If(s.BorderDashStyle = ChartDashStyle.Dash, DashStyle.Dash, DashStyle.Solid)}
                                g.DrawLines(pen, p.Select(Function(q) New PointF(sx(q.XValue), sy(q.YValues(0)))).ToArray())
                            End Using
                        End If
                        For Each q In p
                            Dim ms = If(q.MarkerStyle <> MarkerStyle.None, q.MarkerStyle, If(s.MarkerStyle = MarkerStyle.None AndAlso Not isLine, MarkerStyle.Circle, s.MarkerStyle))
                            If ms = MarkerStyle.None Then Continue For
                            Dim mc = If(Not q.MarkerColor.IsEmpty, q.MarkerColor, If(Not q.Color.IsEmpty, q.Color, If(s.MarkerColor.IsEmpty, c, s.MarkerColor))), z = Math.Max(s.MarkerSize, 2)
                            Using b As New SolidBrush(mc)
                                g.FillEllipse(b, sx(q.XValue) - z / 2.0F, sy(q.YValues(0)) - z / 2.0F, z, z)
                            End Using
                        Next
                End Select
                ' Legend Docking and Alignment are not read. Entries go inside the plot's
                ' top-right corner in the first legend's font, whereas MSChart places the legend
                ' by its Docking, which is right by default.
                If Legends.Count > 0 AndAlso s.IsVisibleInLegend Then
                    Using b As New SolidBrush(c)
                        g.FillRectangle(b, plot.Right - 90, plot.Top + 4 + k * 14, 10, 10)
                        g.DrawString(s.Name, Legends(0).Font, Brushes.Black, plot.Right - 76, plot.Top + 2 + k * 14)
                    End Using
                    k += 1
                End If
            Next
        End Sub
    End Class

End Namespace
