' Stand-in for WindowsControlLibrary.TripleTrackBar (third-party control): a track bar with three ordered thumbs (left <= middle <= right).

Namespace WindowsControlLibrary
    Public Class TripleTrackBar
        Inherits Control

        Private _min As Integer = 0, _max As Integer = 100
        Private ReadOnly _v(2) As Integer
        Private _drag As Integer = -1

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
            _v(1) = 50 : _v(2) = 100
        End Sub

        ' Set by the designer (horizontal, step 1); the bar is drawn horizontally and moved with the mouse.
        Public Property SmallChange As Integer = 1
        Public Property Orientation As Orientation = Orientation.Horizontal

        Public Property Minimum As Integer
            Get
                Return _min
            End Get
            Set(value As Integer)
                _min = value : If _max < _min Then _max = _min
                For i = 0 To 2 : _v(i) = Math.Max(_v(i), _min) : Next
                Invalidate()
            End Set
        End Property

        Public Property Maximum As Integer
            Get
                Return _max
            End Get
            Set(value As Integer)
                _max = value : If _min > _max Then _min = _max
                For i = 0 To 2 : _v(i) = Math.Min(_v(i), _max) : Next
                Invalidate()
            End Set
        End Property

        Public Property ValueLeft As Integer
            Get
                Return _v(0)
            End Get
            Set(value As Integer)
                SetValue(0, value)
            End Set
        End Property

        Public Property ValueMiddle As Integer
            Get
                Return _v(1)
            End Get
            Set(value As Integer)
                SetValue(1, value)
            End Set
        End Property

        Public Property ValueRight As Integer
            Get
                Return _v(2)
            End Get
            Set(value As Integer)
                SetValue(2, value)
            End Set
        End Property

        Private Sub SetValue(i As Integer, value As Integer)
            _v(i) = Math.Max(_min, Math.Min(_max, value)) : Invalidate()
        End Sub

        Private ReadOnly Property Length As Integer
            Get
                Return Math.Max(1, Width - 10)
            End Get
        End Property

        Private Function ToPixel(v As Integer) As Integer
            Return 5 + CInt(If(_max = _min, 0, CDbl(v - _min) / (_max - _min) * Length))
        End Function

        Private Function ToValue(p As Point) As Integer
            Return _min + CInt(Math.Round(Math.Max(0, Math.Min(Length, p.X - 5)) / CDbl(Length) * (_max - _min)))
        End Function

        ''' <summary>Moves thumb i to value, kept between its neighbours.</summary>
        Private Sub MoveThumb(i As Integer, value As Integer)
            If i > 0 Then value = Math.Max(value, _v(i - 1))
            If i < 2 Then value = Math.Min(value, _v(i + 1))
            SetValue(i, value)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            Focus()
            Dim v = ToValue(e.Location), best = 0
            For i = 1 To 2
                If Math.Abs(_v(i) - v) < Math.Abs(_v(best) - v) OrElse (_v(i) = _v(best) AndAlso v > _v(i)) Then best = i
            Next
            _drag = best
            MoveThumb(best, v)
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _drag >= 0 AndAlso e.Button = MouseButtons.Left Then MoveThumb(_drag, ToValue(e.Location))
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _drag = -1
            MyBase.OnMouseUp(e)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics, c = Height \ 2
            Using p As New Pen(Color.Gray, 2)
                g.DrawLine(p, 5, c, 5 + Length, c)
            End Using
            Dim colours = {Color.SteelBlue, Color.SeaGreen, Color.IndianRed}
            For i = 0 To 2
                Dim q = ToPixel(_v(i))
                Using b As New SolidBrush(colours(i))
                    g.FillRectangle(b, q - 3, c - 7, 7, 14)
                End Using
            Next
            MyBase.OnPaint(e)
        End Sub
    End Class
End Namespace
