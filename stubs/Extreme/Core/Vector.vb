' Stand-in for the Extreme numerics library (Extreme.Mathematics.Vector), backed by MathNet.Numerics.
Imports MV = MathNet.Numerics.LinearAlgebra.Vector(Of Double)
Imports MDV = MathNet.Numerics.LinearAlgebra.Double.DenseVector

Namespace Extreme.Mathematics
    Public Class Vector
        Implements IList(Of Double)
        Friend V As MV

        Friend Sub New(v As MV)
            Me.V = v
        End Sub

        Public Function ToMathNet() As MV
            Return V
        End Function
        Public Shared Function FromMathNet(v As MV) As Vector
            Return If(v Is Nothing, Nothing, New Vector(v))
        End Function

        Public Shared Function Create(length As Integer) As Vector
            Return New Vector(New MDV(length))
        End Function
        Public Shared Function Create(ParamArray values As Double()) As Vector
            Return New Vector(MDV.OfArray(values))
        End Function
        Public Shared Function Create(values As IList(Of Double)) As Vector
            Return New Vector(MDV.OfEnumerable(values))
        End Function
        Public Shared Function CreateConstant(length As Integer, value As Double) As Vector
            Return New Vector(MDV.Create(length, value))
        End Function
        Public Shared Function DotProduct(a As Vector, b As Vector) As Double
            Return a.V.DotProduct(b.V)
        End Function

        Default Public Property Item(index As Integer) As Double Implements IList(Of Double).Item
            Get
                Return V(index)
            End Get
            Set(value As Double)
                V(index) = value
            End Set
        End Property
        Public ReadOnly Property Length As Integer
            Get
                Return V.Count
            End Get
        End Property
        Public ReadOnly Property Count As Integer Implements ICollection(Of Double).Count
            Get
                Return V.Count
            End Get
        End Property
        Public ReadOnly Property IsReadOnly As Boolean Implements ICollection(Of Double).IsReadOnly
            Get
                Return False
            End Get
        End Property
        Public Function DotProduct(other As Vector) As Double
            Return V.DotProduct(other.V)
        End Function
        Public Function Norm() As Double
            Return V.L2Norm()
        End Function
        Public Function Sum() As Double
            Return V.Sum()
        End Function
        Public Function ToArray() As Double()
            Return V.ToArray()
        End Function
        Public Function ToDenseVector() As Vector
            Return New Vector(MDV.OfVector(V))
        End Function
        Public Sub CopyTo(destination As Vector)
            V.CopyTo(destination.V)
        End Sub
        Public Sub CopyTo(array As Double(), arrayIndex As Integer) Implements ICollection(Of Double).CopyTo
            For i = 0 To V.Count - 1 : array(arrayIndex + i) = V(i) : Next
        End Sub
        Public Function PopulationVariance() As Double
            Return MathNet.Numerics.Statistics.Statistics.PopulationVariance(V)
        End Function
        Public Function IndexOf(item As Double) As Integer Implements IList(Of Double).IndexOf
            For i = 0 To V.Count - 1
                If V(i) = item Then Return i
            Next
            Return -1
        End Function
        Public Function Contains(item As Double) As Boolean Implements ICollection(Of Double).Contains
            Return IndexOf(item) >= 0
        End Function
        Private Sub Insert(index As Integer, item As Double) Implements IList(Of Double).Insert
            Throw New NotSupportedException()
        End Sub
        Private Sub RemoveAt(index As Integer) Implements IList(Of Double).RemoveAt
            Throw New NotSupportedException()
        End Sub
        Private Sub Add(item As Double) Implements ICollection(Of Double).Add
            Throw New NotSupportedException()
        End Sub
        Private Sub Clear() Implements ICollection(Of Double).Clear
            Throw New NotSupportedException()
        End Sub
        Private Function Remove(item As Double) As Boolean Implements ICollection(Of Double).Remove
            Throw New NotSupportedException()
        End Function
        Public Function GetEnumerator() As IEnumerator(Of Double) Implements IEnumerable(Of Double).GetEnumerator
            Return V.Enumerate().GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
        Public Overrides Function ToString() As String
            Return "[" & String.Join(", ", V.ToArray()) & "]"
        End Function

        Public Shared Operator +(a As Vector, b As Vector) As Vector
            Return FromMathNet(a.V + b.V)
        End Operator
        Public Shared Operator -(a As Vector, b As Vector) As Vector
            Return FromMathNet(a.V - b.V)
        End Operator
        Public Shared Operator *(s As Double, a As Vector) As Vector
            Return FromMathNet(s * a.V)
        End Operator
        Public Shared Operator *(a As Vector, s As Double) As Vector
            Return FromMathNet(a.V * s)
        End Operator
        Public Shared Operator /(a As Vector, s As Double) As Vector
            Return FromMathNet(a.V / s)
        End Operator
        Public Shared Operator =(a As Vector, b As Vector) As Boolean
            If a Is Nothing OrElse b Is Nothing Then Return a Is b
            Return a.V.Equals(b.V)
        End Operator
        Public Shared Operator <>(a As Vector, b As Vector) As Boolean
            Return Not a = b
        End Operator
        Public Overrides Function Equals(obj As Object) As Boolean
            Dim o = TryCast(obj, Vector)
            Return o IsNot Nothing AndAlso Me = o
        End Function
        Public Overrides Function GetHashCode() As Integer
            Return V.GetHashCode()
        End Function
    End Class
End Namespace
