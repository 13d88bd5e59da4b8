' Stand-in for Add-in Express (AddinExpress.MSO): the XLL module, function descriptors and the Excel C-API values.
Imports Microsoft.Office.Interop.Excel

Namespace AddinExpress.MSO

    Public Enum ADXExcelError
        xlErrorNull = 0
        xlErrorValue = 15
        xlErrorRef = 23
        xlErrorNum = 36
        xlErrorNA = 42
        ' other spellings the callers use
        Value = 15
        ErrorValue = 15
        ExcelError_xlErrValue = 15
        Num = 36
    End Enum

    Public Enum ADXExcelWorksheetFunction
        Volatile
        Caller
        SheetNm
        Evaluate
        Workday
        Eomonth
        Linest
        Percentile
        Networkdays
        Binomdist
        Poisson
        Negbinomdist
        Hypgeomdist
        ExcelWorksheetFunction_EDATE
        ExcelWorksheetFunction_EOMONTH
        ExcelWorksheetFunction_WORKDAY
        XlFunction_LinEst
        XlFunction_IRR
        adxGammaLn
    End Enum

    ''' <summary>A reference to a block of one sheet, rows and columns 0-based.</summary>
    Public Class ADXExcelRef
        Public ReadOnly RowFirst, RowLast, ColumnFirst, ColumnLast As Integer
        Public ReadOnly Range As Object
        Sub New(rowFirst As Integer, rowLast As Integer, columnFirst As Integer, columnLast As Integer, Optional range As Object = Nothing)
            Me.RowFirst = rowFirst : Me.RowLast = rowLast : Me.ColumnFirst = columnFirst : Me.ColumnLast = columnLast : Me.Range = range
        End Sub
    End Class

    Public Class ADXExcelFunctionCategory
        Inherits Component
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property CategoryName As String
        Public ReadOnly Property FunctionDescriptors As New List(Of ADXExcelFunctionDescriptor)
    End Class

    Public Class ADXExcelFunctionDescriptor
        Inherits Component
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property FunctionName As String
        Public Property Description As String
        Public ReadOnly Property ParameterDescriptors As New List(Of ADXExcelParameterDescriptor)
    End Class

    Public Class ADXExcelParameterDescriptor
        Inherits Component
        Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        Public Property ParameterName As String
        Public Property Description As String
    End Class

    ''' <summary>The XLL module. OnXLLAutoOpen registers every function descriptor of the module's container with Excel,
    ''' bound to the Public Shared function of that name in the module's nested XLLContainer class.</summary>
    Public Class ADXXLLModule
        Inherits Component
        Private Shared _current As ADXXLLModule
        ''' <summary>The last exception a worksheet function threw (Excel shows #VALUE! for it).</summary>
        Public Shared LastError As Exception
        Private _app As Object
        Public Property AddinName As String
        ''' <summary>Descriptors with no function of their name in XLLContainer (not registered).</summary>
        Public ReadOnly Property UnboundFunctions As New List(Of String)
        Public Shared ReadOnly Property CurrentInstance As ADXXLLModule
            Get
                Return _current
            End Get
        End Property
        Sub New()
            _current = Me
        End Sub
        Public Overridable Function GetContainer() As IContainer
            Return Nothing
        End Function
        ' Registration of the XLL with Excel: the stand-in host loads the module directly (OnXLLAutoOpen).
        Public Shared Sub RegisterXLLInternal(t As Type)
        End Sub
        Public Shared Sub UnregisterXLLInternal(t As Type)
        End Sub

        Private ReadOnly Property App As Object
            Get
                If _app Is Nothing AndAlso ADXAddinModule.CurrentInstance IsNot Nothing Then Return ADXAddinModule.CurrentInstance.HostApplication
                Return _app
            End Get
        End Property

        ''' <summary>Excel loading the XLL: registers the worksheet functions with the application; returns how many.</summary>
        Public Function OnXLLAutoOpen(application As Object) As Integer
            _app = application
            UnboundFunctions.Clear()
            Dim box = [GetType]().GetNestedType("XLLContainer", BindingFlags.Public Or BindingFlags.NonPublic)
            Dim all = If(box Is Nothing, New MethodInfo() {}, box.GetMethods(BindingFlags.Public Or BindingFlags.Static))
            Dim n = 0
            For Each d In GetContainer().Components.OfType(Of ADXExcelFunctionDescriptor)()
                Dim name = d.FunctionName
                Dim ms = all.Where(Function(m) m.Name = name).ToArray()
                If ms.Length = 0 Then ms = all.Where(Function(m) String.Equals(m.Name, name, StringComparison.OrdinalIgnoreCase)).ToArray()
                If ms.Length = 0 Then UnboundFunctions.Add(name) : Continue For
                ' Excel's Application object has no RegisterFunction member, so this late-bound
                ' call needs a host application that defines one. The functions of a real XLL are
                ' registered with Excel through its C API when Excel opens the XLL.
                application.RegisterFunction(name, New Func(Of Object(), Object)(Function(args) Invoke(ms, args)))
                n += 1
            Next
            Return n
        End Function

        Public Function CallWorksheetFunction(fn As ADXExcelWorksheetFunction, ParamArray args() As Object) As Object
            Return CallWorksheetFunction(App, fn, args)
        End Function

        ''' <summary>Calls an Excel function in the given application (Volatile and Caller act on the formula being computed).</summary>
        Friend Shared Function CallWorksheetFunction(a As Object, fn As ADXExcelWorksheetFunction, args() As Object) As Object
            ' MarkVolatile and CallBuiltin are late-bound members that Excel's Application lacks;
            ' it offers Volatile and WorksheetFunction instead. These calls therefore work only
            ' with a host that defines them. Caller does exist on Excel's Application.
            Select Case fn
                Case ADXExcelWorksheetFunction.Volatile
                    If a IsNot Nothing Then a.MarkVolatile()
                    Return Nothing
                Case ADXExcelWorksheetFunction.Caller
                    Dim r As Object = If(a Is Nothing, Nothing, a.Caller)
                    If r Is Nothing Then Return ADXExcelError.xlErrorRef
                    Return New ADXExcelRef(r.Row - 1, r.Row + r.Rows.Count - 2, r.Column - 1, r.Column + r.Columns.Count - 2, r)
            End Select
            If a Is Nothing Then Throw New InvalidOperationException("No Excel application to compute " & fn.ToString())
            Dim name = fn.ToString().Replace("ExcelWorksheetFunction_", "").Replace("XlFunction_", "")
            If name.StartsWith("adx") Then name = name.Substring(3)
            Dim xargs = args.Select(Function(x) ToExcel(x)).ToArray()
            Dim res = a.CallBuiltin(name.ToUpperInvariant(), xargs)
            Return ToValue(res)
        End Function

        ' ---- binding of Excel's evaluated arguments to the declared parameters, and of results back ----

        Private Class ArgError
            Inherits Exception
            Public ReadOnly Code As ADXExcelError
            Sub New(code As ADXExcelError)
                Me.Code = code
            End Sub
        End Class

        Private Const sMissing As Long = 8348712389471288784

        Private Shared Function IsOmitted(a As Object) As Boolean
            If TypeOf a Is Missing Then Return True
            Try
                Return (TypeOf a Is Long OrElse TypeOf a Is Double) AndAlso CDbl(a) = CDbl(sMissing)
            Catch
                Return False
            End Try
        End Function

        Private Shared Function Invoke(ms As MethodInfo(), args As Object()) As Object
            Dim given = args.Length
            While given > 0 AndAlso IsOmitted(args(given - 1))
                given -= 1
            End While
            Dim isPA = Function(x As MethodInfo) x.GetParameters().Length > 0 AndAlso x.GetParameters().Last().IsDefined(GetType(ParamArrayAttribute), False)
            Dim m = ms.Where(Function(x) x.GetParameters().Length >= given OrElse isPA(x)).OrderBy(Function(x) x.GetParameters().Length).FirstOrDefault()
            If m Is Nothing Then Return ToExcel(ADXExcelError.xlErrorValue)
            Dim ps = m.GetParameters()
            Dim vals(ps.Length - 1) As Object
            Try
                For i = 0 To ps.Length - 1
                    vals(i) = ToParam(If(i < args.Length, args(i), System.Reflection.Missing.Value), ps(i))
                Next
                If isPA(m) AndAlso given > ps.Length Then vals(ps.Length - 1) = args.Take(given).Skip(ps.Length - 1).Select(AddressOf ToValue).ToArray()
            Catch e As ArgError
                Return ToExcel(e.Code)
            End Try
            Try
                Return ToExcel(Caller(m)(vals))
            Catch e As Exception
                LastError = e
                Return ToExcel(ADXExcelError.xlErrorValue)
            End Try
        End Function

        Private Shared ReadOnly Callers As New Dictionary(Of MethodInfo, Func(Of Object(), Object))

        ''' <summary>A compiled call of m: unlike MethodInfo.Invoke it hands Missing.Value on to an omitted Object argument, as Excel does.</summary>
        Private Shared Function Caller(m As MethodInfo) As Func(Of Object(), Object)
            SyncLock Callers
                Dim f As Func(Of Object(), Object) = Nothing
                If Callers.TryGetValue(m, f) Then Return f
                Dim a = Expressions.Expression.Parameter(GetType(Object()))
                Dim ps = m.GetParameters().Select(Function(p, i) Expressions.Expression.Convert(Expressions.Expression.ArrayIndex(a, Expressions.Expression.Constant(i)), If(p.ParameterType.IsByRef, p.ParameterType.GetElementType(), p.ParameterType))).ToArray()
                Dim c As Expressions.Expression = Expressions.Expression.Call(m, ps)
                c = If(m.ReturnType Is GetType(Void), CType(Expressions.Expression.Block(c, Expressions.Expression.Constant(Nothing)), Expressions.Expression), Expressions.Expression.Convert(c, GetType(Object)))
                f = Expressions.Expression.Lambda(Of Func(Of Object(), Object))(c, a).Compile()
                Callers(m) = f
                Return f
            End SyncLock
        End Function

        Private Shared Function ToParam(a As Object, p As ParameterInfo) As Object
            Dim t = p.ParameterType
            If t.IsByRef Then t = t.GetElementType()
            If TypeOf a Is Missing Then
                If t Is GetType(Object) Then Return a
                If p.IsOptional AndAlso Not TypeOf p.DefaultValue Is DBNull AndAlso Not (t Is GetType(Object) AndAlso p.DefaultValue Is Nothing) Then Return p.DefaultValue
                If t Is GetType(String) Then Return ""
                Return If(t.IsValueType, Activator.CreateInstance(t), Nothing)
            End If
            Dim v = ToValue(a)
            If t Is GetType(Object) Then Return v
            If Not t.IsArray Then Return Scalar(If(TypeOf v Is Object(,), DirectCast(v, Object(,))(0, 0), v), t)
            Dim m As Object(,) = If(TypeOf v Is Object(,), DirectCast(v, Object(,)), New Object(,) {{v}})
            Dim et = t.GetElementType()
            If et Is GetType(Object) AndAlso t.GetArrayRank() = 2 Then Return m
            Dim rows = m.GetLength(0), cols = m.GetLength(1)
            If t.GetArrayRank() = 2 Then
                Dim r = Array.CreateInstance(et, rows, cols)
                For i = 0 To rows - 1
                    For j = 0 To cols - 1
                        r.SetValue(Scalar(m(i, j), et), i, j)
                    Next
                Next
                Return r
            End If
            Dim flat = Array.CreateInstance(et, rows * cols)
            For i = 0 To rows - 1
                For j = 0 To cols - 1
                    flat.SetValue(If(et Is GetType(Object), m(i, j), Scalar(m(i, j), et)), i * cols + j)
                Next
            Next
            Return flat
        End Function

        Private Shared Function Scalar(v As Object, t As Type) As Object
            If TypeOf v Is ADXExcelError Then Throw New ArgError(DirectCast(v, ADXExcelError))
            If t Is GetType(Object) Then Return v
            If v Is Nothing Then Return If(t Is GetType(String), "", If(t.IsValueType, Activator.CreateInstance(t), Nothing))
            Try
                If t Is GetType(String) Then
                    If TypeOf v Is Boolean Then Return If(CBool(v), "TRUE", "FALSE")
                    Return Convert.ToString(v, CultureInfo.InvariantCulture)
                End If
                If t Is GetType(Boolean) Then
                    If TypeOf v Is String Then Return Boolean.Parse(CStr(v))
                    Return Convert.ToDouble(v) <> 0
                End If
                If t Is GetType(Date) Then Return If(TypeOf v Is Date, v, Date.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture)))
                Dim d = Convert.ToDouble(v, CultureInfo.InvariantCulture)
                If t Is GetType(Double) Then Return d
                If t Is GetType(Single) OrElse t Is GetType(Decimal) Then Return Convert.ChangeType(d, t)
                Return Convert.ChangeType(Math.Truncate(d), t)
            Catch e As Exception When TypeOf e Is FormatException OrElse TypeOf e Is InvalidCastException OrElse TypeOf e Is OverflowException
                Throw New ArgError(ADXExcelError.xlErrorValue)
            End Try
        End Function

        ''' <summary>An Excel value as an XLL function sees it: a one-cell reference gives its value, a block or any array
        ''' a 0-based Object(,), an error an ADXExcelError, numbers Double.</summary>
        Private Shared Function ToValue(a As Object) As Object
            If TypeOf a Is Range Then
                Dim r As Object = a
                If r.Rows.Count = 1 AndAlso r.Columns.Count = 1 Then Return ToValue(r.Value2)
                a = r.Value2
            End If
            If TypeOf a Is CellError Then Return CType(CInt(DirectCast(a, CellError).Code) - 2000, ADXExcelError)
            If TypeOf a Is Array Then
                Dim s = DirectCast(a, Array)
                If s.Rank = 1 Then
                    Dim m(0, s.Length - 1) As Object
                    For j = 0 To s.Length - 1
                        m(0, j) = ToValue(s.GetValue(s.GetLowerBound(0) + j))
                    Next
                    Return m
                ElseIf s.Rank = 2 Then
                    Dim m(s.GetLength(0) - 1, s.GetLength(1) - 1) As Object
                    For i = 0 To s.GetLength(0) - 1
                        For j = 0 To s.GetLength(1) - 1
                            m(i, j) = ToValue(s.GetValue(s.GetLowerBound(0) + i, s.GetLowerBound(1) + j))
                        Next
                    Next
                    Return m
                End If
            End If
            If TypeOf a Is Date Then Return DirectCast(a, Date).ToOADate()
            If TypeOf a Is Integer OrElse TypeOf a Is Short OrElse TypeOf a Is Long OrElse TypeOf a Is Single OrElse TypeOf a Is Decimal OrElse TypeOf a Is Byte Then Return Convert.ToDouble(a)
            Return a
        End Function

        ''' <summary>A result handed back to Excel: ADXExcelError becomes the matching CellError, inside Object arrays too.</summary>
        Private Shared Function ToExcel(r As Object) As Object
            If TypeOf r Is ADXExcelError Then Return CellError.Get(CType(2000 + CInt(r), XlCVError))
            If TypeOf r Is ADXExcelRef Then Return DirectCast(r, ADXExcelRef).Range
            If TypeOf r Is Object(,) Then
                Dim s = DirectCast(r, Object(,)), m = DirectCast(s.Clone(), Object(,))
                For i = m.GetLowerBound(0) To m.GetUpperBound(0)
                    For j = m.GetLowerBound(1) To m.GetUpperBound(1)
                        If TypeOf m(i, j) Is ADXExcelError Then m(i, j) = ToExcel(m(i, j))
                    Next
                Next
                Return m
            End If
            If TypeOf r Is Object() Then Return DirectCast(r, Object()).Select(Function(x) If(TypeOf x Is ADXExcelError, ToExcel(x), x)).ToArray()
            If TypeOf r Is Date Then Return DirectCast(r, Date).ToOADate()
            If TypeOf r Is Integer OrElse TypeOf r Is Short OrElse TypeOf r Is Long OrElse TypeOf r Is Single OrElse TypeOf r Is Decimal OrElse TypeOf r Is Byte Then Return Convert.ToDouble(r)
            Return r
        End Function
    End Class

End Namespace
