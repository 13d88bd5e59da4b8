' Stand-in for the Extreme numerics library (Extreme.Mathematics.Generic and .Distributed; Double elements, on the CPU).
Namespace Extreme.Mathematics.Generic
    Public Class Vector(Of T)
        Implements IDisposable
        Friend Data As Double()
        Protected Sub New(data As Double())
            Me.Data = data
        End Sub
        Public Shared Function Create(length As Integer) As Vector(Of T)
            Return New Vector(Of T)(New Double(length - 1) {})
        End Function
        Default Public Property Item(i As Integer) As T
            Get
                Return CType(CObj(Data(i)), T)
            End Get
            Set(value As T)
                Data(i) = Convert.ToDouble(value)
            End Set
        End Property
        Public Sub SetValue(value As T)
            Dim d = Convert.ToDouble(value)
            For i = 0 To Data.Length - 1 : Data(i) = d : Next
        End Sub
        Public Function Norm() As T
            Return CType(CObj(Math.Sqrt(Data.Sum(Function(x) x * x))), T)
        End Function
        ''' <summary>
        ''' MakeDistributed only copies the elements into another managed array, and Dispose here
        ''' and on Matrix frees nothing; in the library a distributed vector can keep its data on a
        ''' compute device, and disposing it releases that storage.
        ''' </summary>
        Public Function MakeDistributed() As Distributed.DistributedVector(Of T)
            Return New Distributed.DistributedVector(Of T)(CType(Data.Clone(), Double()))
        End Function
        ''' <summary>y = factor·x; y is allocated when Nothing.</summary>
        Public Shared Function MultiplyInto(factor As T, x As Vector(Of T), y As Vector(Of T)) As Vector(Of T)
            If y Is Nothing Then y = Create(x.Data.Length)
            Dim f = Convert.ToDouble(factor)
            For i = 0 To x.Data.Length - 1 : y.Data(i) = f * x.Data(i) : Next
            Return y
        End Function
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Matrix(Of T)
        Implements IDisposable
        Friend Data As Double(,)
        Protected Sub New(data As Double(,))
            Me.Data = data
        End Sub
        Public Shared Function Create(rows As Integer, columns As Integer) As Matrix(Of T)
            Return New Matrix(Of T)(New Double(rows - 1, columns - 1) {})
        End Function
        Default Public Property Item(i As Integer, j As Integer) As T
            Get
                Return CType(CObj(Data(i, j)), T)
            End Get
            Set(value As T)
                Data(i, j) = Convert.ToDouble(value)
            End Set
        End Property
        Public Function MakeDistributed() As Distributed.DistributedMatrix(Of T)
            Return New Distributed.DistributedMatrix(Of T)(CType(Data.Clone(), Double(,)))
        End Function
        Public Overridable Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace

Namespace Extreme.Mathematics.Generic.LinearAlgebra
    Public Class LinearOperator(Of T)
        ''' <summary>y = A·b; y is allocated when Nothing.</summary>
        Public Shared Function MultiplyInto(a As Matrix(Of T), b As Vector(Of T), y As Vector(Of T)) As Vector(Of T)
            If y Is Nothing Then y = Vector(Of T).Create(a.Data.GetLength(0))
            For i = 0 To a.Data.GetLength(0) - 1
                Dim s = 0.0
                For j = 0 To a.Data.GetLength(1) - 1 : s += a.Data(i, j) * b.Data(j) : Next
                y.Data(i) = s
            Next
            Return y
        End Function
    End Class
End Namespace

Namespace Extreme.Mathematics.Distributed
    Public Class DistributedVector(Of T)
        Inherits Generic.Vector(Of T)
        Friend Sub New(data As Double())
            MyBase.New(data)
        End Sub
    End Class
    Public Class DistributedMatrix(Of T)
        Inherits Generic.Matrix(Of T)
        Friend Sub New(data As Double(,))
            MyBase.New(data)
        End Sub
    End Class
End Namespace
