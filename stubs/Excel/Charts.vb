' Stand-in for Excel: charts, shapes and their formats, kept as plain records of what is set.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Class ColorFormat
        Public Property RGB As Integer
        Public Property ObjectThemeColor As MsoThemeColorIndex
        Public Property TintAndShade As Single
        Public Property Brightness As Single
    End Class

    Public Class FillFormat
        Public ReadOnly Property ForeColor As New ColorFormat
        Public ReadOnly Property BackColor As New ColorFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single
        ''' <summary>A solid fill: the only kind kept here, so nothing changes.</summary>
        Public Sub Solid()
        End Sub
    End Class

    Public Class LineFormat
        Public ReadOnly Property ForeColor As New ColorFormat
        Public ReadOnly Property BackColor As New ColorFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single
        Public Property Weight As Single = 0.75F
    End Class

    Public Class GlowFormat
        Public ReadOnly Property Color As New ColorFormat
        Public Property Radius As Single
    End Class

    Public Class ChartFormat
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat
        Public ReadOnly Property Glow As New GlowFormat
        Public ReadOnly Property TextFrame2 As New TextFrame2
    End Class

    ''' <summary>The font of a text frame's characters.</summary>
    Public Class Characters
        Public ReadOnly Property Font As New Font(Nothing)
    End Class

    Public Class TextFrame
        Public Property AutoSize As Boolean
        Private ReadOnly _chars As New Characters
        ''' <summary>
        ''' Start and Length are ignored: every call returns the same Characters and so one shared
        ''' Font. In Excel, Characters(Start, Length) covers only that span of the text, and a font
        ''' set through it changes only those characters.
        ''' </summary>
        Public Function Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
            Return _chars
        End Function
    End Class

    Public Class TextFrame2
        Public Property MarginLeft As Single
        Public Property MarginRight As Single
        Public Property MarginTop As Single
        Public Property MarginBottom As Single
        Public ReadOnly Property TextRange As New TextRange2
    End Class

    ''' <summary>A frame and its border (comment boxes, text boxes, pictures).</summary>
    Public Class Shape
        Private ReadOnly Owner As Shapes
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat
        Public ReadOnly Property TextFrame As New TextFrame
        Public ReadOnly Property TextFrame2 As New TextFrame2
        Friend Sub New(o As Shapes)
            Owner = o
        End Sub
        Public Sub Delete()
            If Owner IsNot Nothing Then Owner.L.Remove(Me)
        End Sub
    End Class

    Public Class Shapes
        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly L As New List(Of Shape)
        Friend Sub New(w As Worksheet)
            Ws = w
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return L.Count
            End Get
        End Property
        ''' <summary>
        ''' Orientation, position and size are ignored in this stub and kept nowhere on the Shape.
        ''' Excel places and sizes the new text box from them.
        ''' </summary>
        Public Function AddTextbox(Orientation As MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Return AddShape()
        End Function
        Friend Function AddShape() As Shape
            Dim s As New Shape(Me)
            L.Add(s)
            Return s
        End Function
    End Class

    Public Class ChartObjects
        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly L As New List(Of ChartObject)
        Friend Sub New(w As Worksheet)
            Ws = w
        End Sub
        Default Public ReadOnly Property Item(Index As Object) As ChartObject
            Get
                ' Only a 1-based number works here. Excel also accepts a chart object's name, but
                ' in this stub a name fails the CInt conversion.
                Return L(CInt(Index) - 1)
            End Get
        End Property
        ''' <summary>
        ''' Left, Top, Width and Height are dropped here. Excel uses them to place and size the
        ''' embedded chart.
        ''' </summary>
        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Dim c As New ChartObject(Me)
            L.Add(c)
            Return c
        End Function
    End Class

    Public Class ChartObject
        Friend ReadOnly Owner As ChartObjects
        Public ReadOnly Property Chart As Chart
        Friend Sub New(o As ChartObjects)
            Owner = o : Chart = New Chart(Me)
        End Sub
        Public Function Activate() As Object
            Owner.Ws.App.ActChart = Chart
            Return True
        End Function
    End Class

    Public Class ChartTitle
        Public Property Text As String = ""
        Public ReadOnly Property Format As New ChartFormat
    End Class

    Public Class AxisTitle
        Inherits ChartTitle
    End Class

    Public Class DataLabel
        Inherits ChartTitle
    End Class

    Public Class Legend
        Public Property Position As XlLegendPosition = XlLegendPosition.xlLegendPositionRight
    End Class

    Public Class PlotArea
        Private ReadOnly C As Chart
        Public ReadOnly Property Format As New ChartFormat
        Friend Sub New(c As Chart)
            Me.C = c
        End Sub
        Public Function [Select]() As Object
            C.App.ActChart = C
            C.App.Sel = Me
            Return True
        End Function
    End Class

    Public Class Gridlines
        Public ReadOnly Property Format As New ChartFormat
    End Class

    Public Class Axis
        Public Property HasTitle As Boolean
        Public ReadOnly Property AxisTitle As New AxisTitle
        Public Property HasMajorGridlines As Boolean
        Public ReadOnly Property MajorGridlines As New Gridlines
        Public ReadOnly Property MinorGridlines As New Gridlines
        Public Property ReversePlotOrder As Boolean
        Public Property MinimumScale As Double
    End Class

    Public Class Point
        Public ReadOnly Property DataLabel As New DataLabel
        Public ReadOnly Property Format As New ChartFormat
    End Class

    Public Class Series
        Friend ReadOnly C As Chart
        Private ReadOnly _pts As New Dictionary(Of Integer, Point)
        Public Property Name As String
        ''' <summary>What was set: a reference formula ("='Sheet'!$A$1:$A$9"), an array or a value.</summary>
        Private _values, _xvalues As Object
        Public Property ChartType As XlChartType
        Public Property AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary
        Public Property MarkerStyle As XlMarkerStyle = XlMarkerStyle.xlMarkerStyleAutomatic
        Public Property MarkerSize As Integer = 5
        Public Property HasDataLabels As Boolean
        Public ReadOnly Property Format As New ChartFormat
        Friend Sub New(c As Chart)
            Me.C = c : ChartType = c.ChartType
        End Sub
        Public Function [Select]() As Object
            C.App.ActChart = C
            C.App.Sel = Me
            Return True
        End Function
        ''' <summary>The values as a 1-based array (a reference is read from the sheet now).</summary>
        Public Property Values As Object
            Get
                Return Resolve(_values)
            End Get
            Set(v As Object)
                _values = v
            End Set
        End Property
        Public Property XValues As Object
            Get
                Return Resolve(_xvalues)
            End Get
            Set(v As Object)
                _xvalues = v
            End Set
        End Property
        Private Function Resolve(src As Object) As Array
            If src Is Nothing Then Return Array.CreateInstance(GetType(Object), {0}, {1})
            Dim v = src
            If TypeOf v Is String AndAlso CStr(v).StartsWith("=") Then v = C.App.EvalText(CStr(v), C.Owner.Owner.Ws)
            Dim m = ToMatrix(v)
            Dim r = Array.CreateInstance(GetType(Object), {m.Length}, {1})
            Dim k = 1
            For Each x In m
                r.SetValue(x, k) : k += 1
            Next
            Return r
        End Function
        ''' <summary>Points() gives all points, Points(i) one (1 to the number of values).</summary>
        Public Function Points(Optional Index As Object = Nothing) As Object
            Dim n = CType(Values, Array).Length
            If Index Is Nothing OrElse IsMissing(Index) Then Return Enumerable.Range(1, n).Select(Function(j) CType(Points(j), Point)).ToList()
            Dim i = CInt(Index)
            If i < 1 OrElse i > n Then Throw New ArgumentOutOfRangeException("Index")
            If Not _pts.ContainsKey(i) Then _pts(i) = New Point
            Return _pts(i)
        End Function
    End Class

    Public Class SeriesCollection
        Implements IEnumerable
        Private ReadOnly C As Chart
        Friend Sub New(c As Chart)
            Me.C = c
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return C.Series.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As Series
            Get
                ' A series name fails the CInt conversion here, while Excel also looks a series up
                ' by its name.
                Return C.Series(CInt(Index) - 1)
            End Get
        End Property
        Public Function NewSeries() As Series
            Dim s As New Series(C) With {.Name = "Series" & (C.Series.Count + 1)}
            C.Series.Add(s)
            Return s
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return C.Series.GetEnumerator()
        End Function
    End Class

    Public Class Chart
        Friend ReadOnly Owner As ChartObject
        Friend ReadOnly Series As New List(Of Series)
        Private ReadOnly _axes As New Dictionary(Of Integer, Axis)
        Public Property ChartType As XlChartType = XlChartType.xlColumnClustered
        Public Property HasLegend As Boolean = True
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property PlotArea As PlotArea
        Public Property PlotVisibleOnly As Boolean = True
        Friend Sub New(o As ChartObject)
            Owner = o : PlotArea = New PlotArea(Me)
        End Sub
        Friend ReadOnly Property App As _Application
            Get
                Return Owner.Owner.Ws.App
            End Get
        End Property
        ''' <summary>SeriesCollection() gives the collection, SeriesCollection(i) one series.</summary>
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            Dim sc As New SeriesCollection(Me)
            If Index Is Nothing OrElse IsMissing(Index) Then Return sc
            Return sc.Item(Index)
        End Function
        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As Object = Nothing) As Object
            ' Called with Type left as Nothing, Excel returns the whole Axes collection. Here
            ' CInt(Nothing) is 0, so the call gives a single Axis stored under key 1.
            Dim k = CInt(Type) * 10 + If(AxisGroup Is Nothing OrElse IsMissing(AxisGroup), 1, CInt(AxisGroup))
            If Not _axes.ContainsKey(k) Then _axes(k) = New Axis
            Return _axes(k)
        End Function
        ''' <summary>Gridline elements switch the axis's major gridlines (the only chart elements kept here).</summary>
        Public Sub SetElement(Element As MsoChartElementType)
            Dim e = CInt(Element)
            If e >= 328 AndAlso e <= 335 Then CType(Axes(If(e < 332, 1, 2), 1), Axis).HasMajorGridlines = (e - 328) Mod 2 = 1
        End Sub
    End Class

End Namespace

Namespace Microsoft.Office.Core

    Public Class TextRange2
        Public Property Text As String = ""
        Public ReadOnly Property Font As New Font2
        ''' <summary>The add-in only asks for the whole text, Characters(-1, -1): the range itself.</summary>
        Public Function Characters(Optional Start As Integer = -1, Optional Length As Integer = -1) As TextRange2
            Return Me
        End Function
    End Class

    Public Class Font2
        Public ReadOnly Property Fill As New Global.Microsoft.Office.Interop.Excel.FillFormat
    End Class

End Namespace
