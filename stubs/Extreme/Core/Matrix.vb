' Stand-in for the Extreme numerics library (Extreme.Mathematics.Matrix and its dense/symmetric forms), backed by MathNet.Numerics.
Imports MM = MathNet.Numerics.LinearAlgebra.Matrix(Of Double)
Imports MDM = MathNet.Numerics.LinearAlgebra.Double.DenseMatrix
Imports Extreme.Mathematics.LinearAlgebra

Namespace Extreme.Mathematics
    Public Enum MatrixElementOrder
        ColumnMajor
    End Enum
    Public Enum MatrixTriangle
        Upper
    End Enum

    Public Class Matrix
        Inherits LinearOperator
        Friend M As MM

        Friend Sub New(m As MM)
            Me.M = m
        End Sub

        Public Function ToMathNet() As MM
            Return M
        End Function
        Public Shared Function FromMathNet(m As MM) As DenseMatrix
            Return If(m Is Nothing, Nothing, New DenseMatrix(m))
        End Function

        Public Shared Function Create(values As Double(,)) As DenseMatrix
            Return New DenseMatrix(MDM.OfArray(values))
        End Function
        Public Shared Function Create(rows As Integer, columns As Integer) As DenseMatrix
            Return New DenseMatrix(New MDM(rows, columns))
        End Function
        Public Shared Function Create(rows As Integer, columns As Integer, value As Double) As DenseMatrix
            Return New DenseMatrix(MDM.Create(rows, columns, value))
        End Function
        Public Shared Function Create(rows As Integer, columns As Integer, values As Double(), Optional order As MatrixElementOrder = MatrixElementOrder.ColumnMajor, Optional reuseStorage As Boolean = False) As DenseMatrix
            Return New DenseMatrix(If(reuseStorage, New MDM(rows, columns, values), MDM.OfColumnMajor(rows, columns, values)))
        End Function
        Public Shared Function CreateSymmetric(size As Integer, values As Double(), triangle As MatrixTriangle) As SymmetricMatrix
            ' values: column-major size x size; only the upper triangle is read
            Dim r As New MDM(size, size)
            For j = 0 To size - 1
                For i = 0 To size - 1
                    r(i, j) = If(i <= j, values(i + j * size), values(j + i * size))
                Next
            Next
            Return New SymmetricMatrix(r)
        End Function
        Public Shared Function CreateDiagonal(diagonal As Vector) As DenseMatrix
            Return New DenseMatrix(MDM.OfDiagonalVector(diagonal.V))
        End Function
        Public Shared Function Multiply(s As Double, a As Matrix) As Matrix
            Return FromMathNet(s * a.M)
        End Function
        Public Shared Function Multiply(a As Matrix, v As Vector) As Vector
            Return Vector.FromMathNet(a.M * v.V)
        End Function
        Public Shared Function ElementwiseMultiply(a As Matrix, b As Matrix) As Matrix
            Return FromMathNet(a.M.PointwiseMultiply(b.M))
        End Function

        Default Public Property Item(row As Integer, column As Integer) As Double
            Get
                Return M(row, column)
            End Get
            Set(value As Double)
                M(row, column) = value
            End Set
        End Property
        Public ReadOnly Property RowCount As Integer
            Get
                Return M.RowCount
            End Get
        End Property
        Public ReadOnly Property ColumnCount As Integer
            Get
                Return M.ColumnCount
            End Get
        End Property
        ''' <summary>Elements in column-major order.</summary>
        Public Function ToArray() As Double()
            Return M.ToColumnMajorArray()
        End Function
        Public Function ToDenseMatrix() As DenseMatrix
            Return New DenseMatrix(M.Clone())
        End Function
        Public Function AsDenseMatrix() As DenseMatrix
            Return If(TypeOf Me Is DenseMatrix, DirectCast(Me, DenseMatrix), New DenseMatrix(M))
        End Function
        Public Function Transpose() As Matrix
            Return FromMathNet(M.Transpose())
        End Function
        Public Overrides Function GetInverse() As Matrix
            Return FromMathNet(M.Inverse())
        End Function
        Public Function Multiply(b As Matrix) As Matrix
            Return FromMathNet(M * b.M)
        End Function
        Public Function Multiply(v As Vector) As Vector
            Return Vector.FromMathNet(M * v.V)
        End Function
        Public Function GetRow(row As Integer) As Vector
            Return Vector.FromMathNet(M.Row(row))
        End Function
        Public Function GetColumnSums() As Vector
            Return Vector.FromMathNet(M.ColumnSums())
        End Function
        Default Public Property Item(rows As Range, columns As Range) As Matrix
            Get
                Return FromMathNet(M.SubMatrix(rows.StartIndex, rows.Length, columns.StartIndex, columns.Length))
            End Get
            Set(value As Matrix)
                M.SetSubMatrix(rows.StartIndex, columns.StartIndex, value.M)
            End Set
        End Property
        ''' <summary>
        ''' The overwrite flag is ignored here and in the other decomposition factories below, so in
        ''' this stub a decomposition never changes the matrix's storage; in the library, True lets
        ''' the decomposition reuse and overwrite that storage.
        ''' </summary>
        Public Function GetLUDecomposition(Optional overwrite As Boolean = False) As LUDecomposition
            Return New LUDecomposition(M)
        End Function
        Public Function GetQRDecomposition(Optional overwrite As Boolean = False) As QRDecomposition
            Return New QRDecomposition(M)
        End Function
        Public Function GetCholeskyDecomposition(Optional overwrite As Boolean = False) As CholeskyDecomposition
            Return New CholeskyDecomposition(M)
        End Function
        Public Function GetEigenvalueDecomposition(Optional overwrite As Boolean = False) As EigenvalueDecomposition
            Return New EigenvalueDecomposition(M)
        End Function
        ''' <summary>
        ''' The factors argument is ignored in this stub; in the library it selects which factors of
        ''' the decomposition are computed.
        ''' </summary>
        Public Function GetSingularValueDecomposition(Optional factors As SingularValueDecompositionFactors = SingularValueDecompositionFactors.All) As SingularValueDecomposition
            Return New SingularValueDecomposition(M)
        End Function
        Public Function IsSingular() As Boolean
            Return M.RowCount <> M.ColumnCount OrElse M.Rank() < M.RowCount
        End Function
        Public Overrides Function ToString() As String
            Return M.ToString()
        End Function

        Public Shared Operator +(a As Matrix, b As Matrix) As Matrix
            Return FromMathNet(a.M + b.M)
        End Operator
        Public Shared Operator -(a As Matrix, b As Matrix) As Matrix
            Return FromMathNet(a.M - b.M)
        End Operator
        Public Shared Operator *(a As Matrix, v As Vector) As Vector
            Return Vector.FromMathNet(a.M * v.V)
        End Operator
        Public Shared Operator *(s As Double, a As Matrix) As Matrix
            Return FromMathNet(s * a.M)
        End Operator
    End Class
End Namespace

Namespace Extreme.Mathematics.LinearAlgebra
    Public MustInherit Class LinearOperator
        Public MustOverride Function GetInverse() As Matrix
    End Class

    Public Class DenseMatrix
        Inherits Matrix
        Public Sub New(m As MM)
            MyBase.New(m)
        End Sub
    End Class

    Public Class SymmetricMatrix
        Inherits Matrix
        Public Sub New(m As MM)
            MyBase.New(m)
        End Sub
    End Class
End Namespace
