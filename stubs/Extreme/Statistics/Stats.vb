' Stand-in for the Extreme numerics library: Stats, descriptive statistics (handing on to MathNet.Numerics).
Imports Extreme.Mathematics
Imports Extreme.Mathematics.LinearAlgebra
Imports MathNet.Numerics.Statistics
Imports MStat = MathNet.Numerics.Statistics.Statistics
Imports ML = MathNet.Numerics.LinearAlgebra

Namespace Extreme.Statistics

    ''' <summary>Descriptive statistics. Sample versions divide by n - 1; Population* by n. Kurtosis is excess kurtosis.</summary>
    Public NotInheritable Class Stats
        Private Sub New()
        End Sub

        Public Shared Function Mean(data As IEnumerable(Of Double)) As Double
            Return MStat.Mean(data)
        End Function
        Public Shared Function Average(data As IEnumerable(Of Double)) As Double
            Return MStat.Mean(data)
        End Function
        Public Shared Function Median(data As IEnumerable(Of Double)) As Double
            Return MStat.Median(data)
        End Function
        ''' <summary>p-th percentile, p from 0 to 100, interpolated as Excel PERCENTILE does.</summary>
        Public Shared Function Percentile(data As IEnumerable(Of Double), p As Double) As Double
            Return MStat.QuantileCustom(data, p / 100, QuantileDefinition.Excel)
        End Function
        Public Shared Function Variance(data As IEnumerable(Of Double)) As Double
            Return MStat.Variance(data)
        End Function
        Public Shared Function StandardDeviation(data As IEnumerable(Of Double)) As Double
            Return MStat.StandardDeviation(data)
        End Function
        Public Shared Function Skewness(data As IEnumerable(Of Double)) As Double
            Return MStat.Skewness(data)
        End Function
        Public Shared Function Kurtosis(data As IEnumerable(Of Double)) As Double
            Return MStat.Kurtosis(data)
        End Function
        Public Shared Function PopulationVariance(data As IEnumerable(Of Double)) As Double
            Return MStat.PopulationVariance(data)
        End Function
        Public Shared Function PopulationStandardDeviation(data As IEnumerable(Of Double)) As Double
            Return MStat.PopulationStandardDeviation(data)
        End Function
        Public Shared Function PopulationSkewness(data As IEnumerable(Of Double)) As Double
            Return MStat.PopulationSkewness(data)
        End Function
        Public Shared Function PopulationKurtosis(data As IEnumerable(Of Double)) As Double
            Return MStat.PopulationKurtosis(data)
        End Function

        Friend Shared Function ToSymmetric(m As ML.Matrix(Of Double)) As SymmetricMatrix
            Return Matrix.CreateSymmetric(m.RowCount, m.ToColumnMajorArray(), MatrixTriangle.Upper)
        End Function

        ''' <summary>Sample covariance matrix (divisor n - 1) of the columns (the variables).</summary>
        Public Shared Function CovarianceMatrix(data As DenseMatrix) As SymmetricMatrix
            Dim c = data.ToMathNet().ToColumnArrays(), k = c.Length
            Dim m = ML.Matrix(Of Double).Build.Dense(k, k, Function(i, j) MStat.Covariance(c(i), c(j)))
            Return ToSymmetric(m)
        End Function
        ''' <summary>Pearson correlation matrix of the columns.</summary>
        Public Shared Function CorrelationMatrix(data As DenseMatrix) As SymmetricMatrix
            Return ToSymmetric(Correlation.PearsonMatrix(data.ToMathNet().ToColumnArrays()))
        End Function

        ''' <summary>Nearest correlation matrix (Higham's alternating projections with Dykstra's correction).</summary>
        Public Shared Function NearestCorrelationMatrix(m As SymmetricMatrix) As SymmetricMatrix
            Dim n = m.RowCount
            Dim y = m.ToMathNet().Clone(), ds = ML.Matrix(Of Double).Build.Dense(n, n), x = y
            Dim change As Double
            Do
                Dim r = y - ds
                Dim e = r.Evd(ML.Symmetricity.Symmetric)
                Dim d = e.D.Clone()
                For i = 0 To n - 1
                    d(i, i) = Math.Max(d(i, i), 0.00000001)
                Next
                x = e.EigenVectors * d * e.EigenVectors.Transpose()
                ds = x - r
                Dim yNew = x.Clone()
                For i = 0 To n - 1
                    yNew(i, i) = 1
                Next
                change = (yNew - y).FrobeniusNorm()
                y = yNew
            Loop While change >= 0.000000000001 * Math.Max(1, y.FrobeniusNorm())
            Return ToSymmetric(y)
        End Function
    End Class

End Namespace
