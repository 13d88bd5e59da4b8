' Stand-in for the Extreme numerics library (Extreme.Statistics.Distributions.MultivariateNormalDistribution), sampling through a Cholesky factor from MathNet.Numerics.
Imports Extreme.Mathematics
Imports Extreme.Mathematics.LinearAlgebra
Imports MLA = MathNet.Numerics.LinearAlgebra

Namespace Extreme.Statistics.Distributions
    Public Class MultivariateNormalDistribution
        Private ReadOnly Mu As Double(), L As MLA.Matrix(Of Double)

        Public Sub New(mean As Vector, covariance As SymmetricMatrix)
            Mu = mean.ToArray()
            L = covariance.ToMathNet().Cholesky().Factor
            If L.RowCount <> Mu.Length Then Throw New ArgumentException("Mean and covariance sizes differ.")
        End Sub

        Private Function Draw(random As System.Random) As Double()
            Dim z = MLA.Vector(Of Double).Build.Dense(Mu.Length, Function(i) MathNet.Numerics.Distributions.Normal.Sample(random, 0, 1))
            Dim x = (L * z).ToArray()
            For i = 0 To x.Length - 1 : x(i) += Mu(i) : Next
            Return x
        End Function

        Public Function Sample(random As System.Random) As Vector
            Return Vector.Create(Draw(random))
        End Function
        ''' <summary>One sample per row.</summary>
        Public Function GetRandomVariates(random As System.Random, count As Integer) As DenseMatrix
            Dim m = Matrix.Create(count, Mu.Length)
            FillSamples(random, m)
            Return m
        End Function
        Public Sub FillSamples(random As System.Random, samples As Matrix)
            For i = 0 To samples.RowCount - 1
                Dim x = Draw(random)
                For j = 0 To Mu.Length - 1 : samples(i, j) = x(j) : Next
            Next
        End Sub
    End Class
End Namespace
