' Stand-in for the Extreme numerics library (Extreme.Mathematics.LinearAlgebra decompositions and Range), backed by MathNet.Numerics.
Imports MM = MathNet.Numerics.LinearAlgebra.Matrix(Of Double)
Imports MathNet.Numerics.LinearAlgebra

Namespace Extreme.Mathematics.LinearAlgebra
    ''' <summary>Inclusive index range [StartIndex, EndIndex].</summary>
    Public Structure Range
        Public ReadOnly StartIndex As Integer, EndIndex As Integer
        Public Sub New(startIndex As Integer, endIndex As Integer)
            Me.StartIndex = startIndex : Me.EndIndex = endIndex
        End Sub
        Public ReadOnly Property Length As Integer
            Get
                Return EndIndex - StartIndex + 1
            End Get
        End Property
    End Structure

    <Flags>
    Public Enum SingularValueDecompositionFactors
        All = -1
    End Enum

    ''' <summary>P·A = L·U with partial pivoting.</summary>
    Public Class LUDecomposition
        Private ReadOnly lu As Factorization.LU(Of Double)
        Friend Sub New(a As MM)
            lu = a.LU()
        End Sub
        Public ReadOnly Property LowerTriangularFactor As Matrix
            Get
                Return Matrix.FromMathNet(lu.L)
            End Get
        End Property
        Public ReadOnly Property UpperTriangularFactor As Matrix
            Get
                Return Matrix.FromMathNet(lu.U)
            End Get
        End Property
    End Class

    Public Class QRDecomposition
        Private ReadOnly qr As Factorization.QR(Of Double)
        Friend Sub New(a As MM)
            qr = a.QR(Factorization.QRMethod.Full)
        End Sub
        Public ReadOnly Property OrthogonalFactor As Matrix
            Get
                Return Matrix.FromMathNet(qr.Q)
            End Get
        End Property
        Public ReadOnly Property UpperTriangularFactor As Matrix
            Get
                Return Matrix.FromMathNet(qr.R)
            End Get
        End Property
    End Class

    Public Class CholeskyDecomposition
        Private ReadOnly ch As Factorization.Cholesky(Of Double)
        Friend Sub New(a As MM)
            ch = a.Cholesky()
        End Sub
        Public ReadOnly Property LowerTriangularFactor As Matrix
            Get
                Return Matrix.FromMathNet(ch.Factor)
            End Get
        End Property
    End Class

    ''' <summary>A = U·D·Vᵀ (full factors: U m×m, D m×n, V n×n).</summary>
    Public Class SingularValueDecomposition
        Private ReadOnly svd As Factorization.Svd(Of Double)
        Friend Sub New(a As MM)
            svd = a.Svd(True)
        End Sub
        Public ReadOnly Property LeftSingularVectors As Matrix
            Get
                Return Matrix.FromMathNet(svd.U)
            End Get
        End Property
        Public ReadOnly Property RightSingularVectors As Matrix
            Get
                Return Matrix.FromMathNet(svd.VT.Transpose())
            End Get
        End Property
        Public ReadOnly Property SingularValueMatrix As Matrix
            Get
                Return Matrix.FromMathNet(svd.W)
            End Get
        End Property
        Public Function GetPseudoInverse() As Matrix
            Dim s = svd.S, m = svd.U.RowCount, n = svd.VT.RowCount
            Dim tol = Math.Max(m, n) * If(s.Count > 0, s(0), 0) * MathNet.Numerics.Precision.DoublePrecision
            Dim w As MM = MM.Build.Dense(n, m)
            For i = 0 To s.Count - 1
                If s(i) > tol Then w(i, i) = 1 / s(i)
            Next
            Return Matrix.FromMathNet(svd.VT.TransposeThisAndMultiply(w) * svd.U.Transpose())
        End Function
    End Class

    ''' <summary>Eigenvalues sorted by decreasing real part (when all are real), eigenvectors as matching columns.</summary>
    Public Class EigenvalueDecomposition
        Private ReadOnly vals As Numerics.Complex(), vecs As MM
        Friend Sub New(a As MM)
            Dim evd = a.Evd()
            vals = evd.EigenValues.ToArray() : vecs = evd.EigenVectors
            If vals.All(Function(c) c.Imaginary = 0) Then
                Dim order = Enumerable.Range(0, vals.Length).OrderByDescending(Function(i) vals(i).Real).ToArray()
                vals = order.Select(Function(i) vals(i)).ToArray()
                vecs = MM.Build.DenseOfColumnVectors(order.Select(Function(i) evd.EigenVectors.Column(i)))
            End If
        End Sub
        Public ReadOnly Property RealEigenvalues As Vector
            Get
                Return Vector.Create(vals.Select(Function(c) c.Real).ToArray())
            End Get
        End Property
        Public ReadOnly Property RealEigenvectors As Matrix
            Get
                Return Matrix.FromMathNet(vecs)
            End Get
        End Property
    End Class
End Namespace
