' Stand-in for Excel: charts, shapes and their formats, kept as plain records of what is set.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.Excel

    Public Class ColorFormat
        Public Property RGB As Integer
        Public Property ObjectThemeColor As MsoThemeColorIndex
        Public Property SchemeColor As Integer
        Public Property TintAndShade As Single
        Public Property Brightness As Single
    End Class

    Public Class FillFormat
        Public ReadOnly Property ForeColor As New ColorFormat
        Public ReadOnly Property BackColor As New ColorFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single
        ''' <summary>1 once Solid() was called.</summary>
        Public Property Type As Integer
        Public Sub Solid()
            Type = 1
        End Sub
    End Class

    Public Class LineFormat
        Public ReadOnly Property ForeColor As New ColorFormat
        Public ReadOnly Property BackColor As New ColorFormat
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Transparency As Single
        Public Property Weight As Single = 0.75F
        Public Property DashStyle As Integer = 1
    End Class

    Public Class GlowFormat
        Public ReadOnly Property Color As New ColorFormat
        Public Property Radius As Single
        Public Property Transparency As Single
    End Class

    Public Class ChartFormat
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat
        Public ReadOnly Property Glow As New GlowFormat
        Public ReadOnly Property TextFrame2 As New TextFrame2
    End Class

    ''' <summary>Text and its font (Characters of a text frame or a title).</summary>
    Public Class Characters
        Public Property Text As String = ""
        Public ReadOnly Property Font As New Font(Nothing)
        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(v As String)
                Text = v
            End Set
        End Property
    End Class

    Public Class TextFrame
        Public Property AutoSize As Boolean
        Public Property MarginLeft As Single
        Public Property MarginRight As Single
        Public Property MarginTop As Single
        Public Property MarginBottom As Single
        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Private ReadOnly _chars As New Characters
        Public Function Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
            Return _chars
        End Function
    End Class

    Public Class TextFrame2
        Public Property MarginLeft As Single
        Public Property MarginRight As Single
        Public Property MarginTop As Single
        Public Property MarginBottom As Single
        Public Property AutoSize As MsoAutoSize
        Public Property WordWrap As MsoTriState
        Public ReadOnly Property TextRange As New TextRange2
        Public ReadOnly Property HasText As MsoTriState
            Get
                Return If(TextRange.Text = "", MsoTriState.msoFalse, MsoTriState.msoTrue)
            End Get
        End Property
    End Class

    ''' <summary>A frame and its border (comment boxes, text boxes, pictures).</summary>
    Public Class Shape
        Private ReadOnly Owner As Shapes
        Public Property Name As String
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As MsoTriState = MsoTriState.msoTrue
        Public Property Placement As Object
        Public ReadOnly Property Type As MsoShapeType
        Public ReadOnly Property Fill As New FillFormat
        Public ReadOnly Property Line As New LineFormat
        Public ReadOnly Property TextFrame As New TextFrame
        Public ReadOnly Property TextFrame2 As New TextFrame2
        Public Property Chart As Chart
        Friend Sub New(o As Shapes, t As MsoShapeType)
            Owner = o : Type = t
        End Sub
        Public ReadOnly Property Parent As Object
            Get
                Return If(Owner Is Nothing, Nothing, Owner.Ws)
            End Get
        End Property
        Public Sub Delete()
            If Owner IsNot Nothing Then Owner.L.Remove(Me)
        End Sub
        Public Sub [Select](Optional Replace As Object = Nothing)
            If Owner IsNot Nothing Then Owner.Ws.App.Sel = Me
        End Sub
    End Class

    Public Class Shapes
        Implements IEnumerable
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
        Default Public ReadOnly Property Item(Index As Object) As Shape
            Get
                If TypeOf Index Is String Then Return L.First(Function(s) s.Name = CStr(Index))
                Return L(CInt(Index) - 1)
            End Get
        End Property
        Public Function AddTextbox(Orientation As MsoTextOrientation, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Dim s = AddShape(MsoShapeType.msoTextBox, Left, Top, Width, Height)
            s.Name = "TextBox " & L.Count
            Return s
        End Function
        Friend Function AddShape(t As MsoShapeType, Left As Single, Top As Single, Width As Single, Height As Single) As Shape
            Dim s As New Shape(Me, t) With {.Left = Left, .Top = Top, .Width = Width, .Height = Height, .Name = "Shape " & (L.Count + 1)}
            L.Add(s)
            Return s
        End Function
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return L.GetEnumerator()
        End Function
    End Class

    Public Class ChartObjects
        Implements IEnumerable
        Friend ReadOnly Ws As Worksheet
        Friend ReadOnly L As New List(Of ChartObject)
        Friend Sub New(w As Worksheet)
            Ws = w
        End Sub
        Public ReadOnly Property Count As Integer
            Get
                Return L.Count
            End Get
        End Property
        Default Public ReadOnly Property Item(Index As Object) As ChartObject
            Get
                If TypeOf Index Is String Then Return L.First(Function(c) c.Name = CStr(Index))
                Return L(CInt(Index) - 1)
            End Get
        End Property
        Public Function Add(Left As Double, Top As Double, Width As Double, Height As Double) As ChartObject
            Dim c As New ChartObject(Me) With {.Left = Left, .Top = Top, .Width = Width, .Height = Height, .Name = "Chart " & (L.Count + 1)}
            L.Add(c)
            Return c
        End Function
        Public Sub Delete()
            L.Clear()
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return L.GetEnumerator()
        End Function
    End Class

    Public Class ChartObject
        Friend ReadOnly Owner As ChartObjects
        Public Property Name As String
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double
        Public Property Height As Double
        Public ReadOnly Property Chart As Chart
        Friend Sub New(o As ChartObjects)
            Owner = o : Chart = New Chart(Me)
        End Sub
        Public ReadOnly Property Parent As Worksheet
            Get
                Return Owner.Ws
            End Get
        End Property
        Public ReadOnly Property Index As Integer
            Get
                Return Owner.L.IndexOf(Me) + 1
            End Get
        End Property
        Public Function Activate() As Object
            Owner.Ws.App.ActChart = Chart
            Return True
        End Function
        Public Function [Select](Optional Replace As Object = Nothing) As Object
            Activate()
            Owner.Ws.App.Sel = Me
            Return True
        End Function
        Public Sub Delete()
            Owner.L.Remove(Me)
            If Owner.Ws.App.ActChart Is Chart Then Owner.Ws.App.ActChart = Nothing
        End Sub
    End Class

    Public Class ChartTitle
        Public Property Text As String = ""
        Public ReadOnly Property Format As New ChartFormat
        Public ReadOnly Property Font As New Font(Nothing)
        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(v As String)
                Text = v
            End Set
        End Property
        Public Function Characters(Optional Start As Object = Nothing, Optional Length As Object = Nothing) As Characters
            Return New Characters With {.Text = Text}
        End Function
    End Class

    Public Class AxisTitle
        Inherits ChartTitle
    End Class

    Public Class DataLabel
        Inherits ChartTitle
    End Class

    Public Class Legend
        Public Property Position As XlLegendPosition = XlLegendPosition.xlLegendPositionRight
        Public ReadOnly Property Format As New ChartFormat
        Public ReadOnly Property Font As New Font(Nothing)
    End Class

    Public Class PlotArea
        Private ReadOnly C As Chart
        Public ReadOnly Property Format As New ChartFormat
        Friend Sub New(c As Chart)
            Me.C = c
        End Sub
        Public Function [Select]() As Object
            C.Activate()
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
        Public Property HasMinorGridlines As Boolean
        Public ReadOnly Property MajorGridlines As New Gridlines
        Public ReadOnly Property MinorGridlines As New Gridlines
        Public Property ReversePlotOrder As Boolean
        Public Property MinimumScale As Double
        Public Property MaximumScale As Double
        Public Property MinimumScaleIsAuto As Boolean = True
        Public Property MaximumScaleIsAuto As Boolean = True
        Public ReadOnly Property Format As New ChartFormat
    End Class

    Public Class Point
        Public ReadOnly Property Format As New ChartFormat
        Public ReadOnly Property DataLabel As New DataLabel
        Public Property HasDataLabel As Boolean
        Public Property MarkerStyle As XlMarkerStyle = XlMarkerStyle.xlMarkerStyleAutomatic
        Public Property MarkerSize As Integer = 5
        Public Property MarkerForegroundColor As Integer
        Public Property MarkerBackgroundColor As Integer
    End Class

    Public Class Series
        Friend ReadOnly C As Chart
        Private ReadOnly _pts As New Dictionary(Of Integer, Point)
        Public Property Name As String
        ''' <summary>What was set: a reference formula ("='Sheet'!$A$1:$A$9"), an array or a value.</summary>
        Public Property ValuesSource As Object
        Public Property XValuesSource As Object
        Public Property ChartType As XlChartType
        Public Property AxisGroup As XlAxisGroup = XlAxisGroup.xlPrimary
        Public Property MarkerStyle As XlMarkerStyle = XlMarkerStyle.xlMarkerStyleAutomatic
        Public Property MarkerSize As Integer = 5
        Public Property MarkerForegroundColor As Integer
        Public Property MarkerBackgroundColor As Integer
        Public Property HasDataLabels As Boolean
        Public Property Smooth As Boolean
        Public ReadOnly Property Format As New ChartFormat
        Friend Sub New(c As Chart)
            Me.C = c : ChartType = c.ChartType
        End Sub
        Public ReadOnly Property Index As Integer
            Get
                Return C.Series.IndexOf(Me) + 1
            End Get
        End Property
        Public ReadOnly Property Parent As Chart
            Get
                Return C
            End Get
        End Property
        ''' <summary>The values as a 1-based array (a reference is read from the sheet now).</summary>
        Public Property Values As Object
            Get
                Return Resolve(ValuesSource)
            End Get
            Set(v As Object)
                ValuesSource = v
            End Set
        End Property
        Public Property XValues As Object
            Get
                Return Resolve(XValuesSource)
            End Get
            Set(v As Object)
                XValuesSource = v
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
        Public Function [Select]() As Object
            C.Activate()
            C.App.Sel = Me
            Return True
        End Function
        Public Function Delete() As Object
            C.Series.Remove(Me)
            Return True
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
                If TypeOf Index Is String Then Return C.Series.First(Function(s) s.Name = CStr(Index))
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
        Public Property HasTitle As Boolean
        Public ReadOnly Property ChartTitle As New ChartTitle
        Public Property HasLegend As Boolean = True
        Public ReadOnly Property Legend As New Legend
        Public ReadOnly Property PlotArea As PlotArea
        Public ReadOnly Property ChartArea As New ChartFormat
        Public Property PlotVisibleOnly As Boolean = True
        ''' <summary>The MsoChartElementType values passed to SetElement, in order.</summary>
        Public ReadOnly Property Elements As New List(Of Integer)
        Friend Sub New(o As ChartObject)
            Owner = o : PlotArea = New PlotArea(Me)
        End Sub
        Friend ReadOnly Property App As _Application
            Get
                Return Owner.Owner.Ws.App
            End Get
        End Property
        Public ReadOnly Property Parent As ChartObject
            Get
                Return Owner
            End Get
        End Property
        Public ReadOnly Property Name As String
            Get
                Return Owner.Owner.Ws.Name & " " & Owner.Name
            End Get
        End Property
        ''' <summary>SeriesCollection() gives the collection, SeriesCollection(i) one series.</summary>
        Public Function SeriesCollection(Optional Index As Object = Nothing) As Object
            Dim sc As New SeriesCollection(Me)
            If Index Is Nothing OrElse IsMissing(Index) Then Return sc
            Return sc.Item(Index)
        End Function
        Public Function Axes(Optional Type As Object = Nothing, Optional AxisGroup As Object = Nothing) As Object
            Dim k = CInt(Type) * 10 + If(AxisGroup Is Nothing OrElse IsMissing(AxisGroup), 1, CInt(AxisGroup))
            If Not _axes.ContainsKey(k) Then _axes(k) = New Axis
            Return _axes(k)
        End Function
        ''' <summary>Records the element; gridline elements also switch the axis gridlines.</summary>
        Public Sub SetElement(Element As MsoChartElementType)
            Elements.Add(Element)
            Dim e = CInt(Element)
            If e >= 328 AndAlso e <= 335 Then
                Dim ax = CType(Axes(If(e < 332, 1, 2), 1), Axis), m = (e - 328) Mod 4
                ax.HasMajorGridlines = m = 1 OrElse m = 3
                ax.HasMinorGridlines = m >= 2
            End If
        End Sub
        Public Function Activate() As Object
            App.ActChart = Me
            Return True
        End Function
        Public Function [Select](Optional Replace As Object = Nothing) As Object
            Activate()
            App.Sel = Me
            Return True
        End Function
    End Class

End Namespace

Namespace Microsoft.Office.Core

    Public Class TextRange2
        Public Overridable Property Text As String = ""
        Public ReadOnly Property Font As New Font2
        ''' <summary>Characters(start, length); -1 for the whole text. Setting its Text replaces that part.</summary>
        Public Function Characters(Optional Start As Integer = -1, Optional Length As Integer = -1) As TextRange2
            Return New CharsRange(Me, Start, Length)
        End Function
        Private Class CharsRange
            Inherits TextRange2
            Private ReadOnly B As TextRange2, S, L As Integer
            Public Sub New(b As TextRange2, s As Integer, l As Integer)
                Me.B = b : Me.S = s : Me.L = l
            End Sub
            Public Overrides Property Text As String
                Get
                    If S < 1 Then Return B.Text
                    Return Mid(B.Text, S, If(L < 0, B.Text.Length, L))
                End Get
                Set(v As String)
                    If S < 1 Then B.Text = v : Return
                    Dim t = B.Text.PadRight(S - 1)
                    B.Text = t.Substring(0, S - 1) & v & If(L >= 0 AndAlso S - 1 + L < t.Length, t.Substring(S - 1 + L), "")
                End Set
            End Property
        End Class
    End Class

    Public Class Font2
        Public Property Name As String = "Calibri"
        Public Property Size As Single = 11
        Public Property Bold As MsoTriState
        Public Property Italic As MsoTriState
        Public ReadOnly Property Fill As New Global.Microsoft.Office.Interop.Excel.FillFormat
    End Class

End Namespace
