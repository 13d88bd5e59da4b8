' Exposes worksheet functions for the geometric and logarithmic series distributions and for
' drawing multivariate normal samples, each building an Extreme.Statistics distribution object per
' call and returning its result to Excel. Random-draw functions first mark themselves volatile,
' then either sample from the library or map a caller-supplied uniform value through the inverse
' CDF. Likelihood and fit functions turn the worksheet array into a vector with xToVector before
' handing it to the matching x-prefixed helper.
Option Explicit On
Imports AddinExpress.MSO
Imports System.Math, System.Runtime.InteropServices.Marshal
Imports Extreme.Statistics.Distributions
Imports SAFE.SAFEExtreme
Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Partial Friend Class XLLContainer
#Region "Discrete distributions"
#Region "Geometric distribution"
        Public Shared Function sRAND_Geometric(
                ByVal probabilityOfSuccess As Double,
                Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object

            ' Marking the call volatile makes Excel recompute it on every recalculation, so the
            ' cell shows a fresh draw each time instead of a cached value.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim distribution = New GeometricDistribution(probabilityOfSuccess)
            Dim x As Double

            ' When sIsMissing reports the argument absent, the library draws the value; otherwise
            ' the supplied number is used as a cumulative probability, so the same uniform input
            ' always gives the same result.
            If sIsMissing(UniformRandom) Then x = distribution.Sample() Else x = distribution.InverseDistributionFunction(CDbl(UniformRandom))

            Return x

        End Function

        Public Shared Function sLOGLIK_Geometric(ByVal data() As Double, ByVal probabilityOfSuccess As Double) As Object

            ' Probabilities at or below zero return #VALUE! before any data conversion or helper
            ' call.
            If probabilityOfSuccess <= 0 Then Return ADXExcelError.ErrorValue

            Dim x = xToVector(data)

            Return xLOGLIK_Geometric(x, probabilityOfSuccess)

        End Function

        Public Shared Function sFIT_Geometric(ByVal data() As Double) As Object

            Dim x = xToVector(data)

            ' The helper's result is coerced to Double before it goes back to the worksheet.
            Dim result = CDbl(xFIT_Geometric(x))

            Return result

        End Function

#End Region
#Region "Logarithmic distribution"

        Public Shared Function sPDF_Logarithmic(ByVal x As Double, ByVal probabilityOfSuccess As Double) As Object

            Dim distribution = New LogarithmicSeriesDistribution(probabilityOfSuccess)
            ' CInt rounds to the nearest integer with ties going to even, so x = 2.5 is evaluated
            ' at 2 and x = 3.5 at 4.
            Dim result = distribution.Probability(CInt(x))

            Return result

        End Function

        Public Shared Function sCDF_Logarithmic(ByVal x As Double, ByVal probabilityOfSuccess As Double) As Object

            Dim distribution = New LogarithmicSeriesDistribution(probabilityOfSuccess)
            Dim result = distribution.LeftTailProbability(CInt(x), True)

            Return result

        End Function

        Public Shared Function sINV_Logarithmic(ByVal probability As Double, ByVal probabilityOfSuccess As Double) As Object

            Dim distribution = New LogarithmicSeriesDistribution(probabilityOfSuccess)
            Dim result = distribution.InverseDistributionFunction(probability)

            Return result

        End Function

        Public Shared Function sRAND_Logarithmic(
                ByVal probabilityOfSuccess As Double,
                Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim distribution = New LogarithmicSeriesDistribution(probabilityOfSuccess)
            Dim x As Double

            If sIsMissing(UniformRandom) Then x = distribution.Sample() Else x = distribution.InverseDistributionFunction(CDbl(UniformRandom))

            Return x

        End Function

        Public Shared Function sLOGLIK_Logarithmic(ByVal data() As Double, ByVal probabilityOfSuccess As Double) As Object

            ' As in the geometric case, a non-positive probability returns #VALUE! before the data
            ' is converted.
            If probabilityOfSuccess <= 0 Then Return ADXExcelError.ErrorValue

            Dim x = xToVector(data)

            Return xLOGLIK_Logarithmic(x, probabilityOfSuccess)

        End Function

        Public Shared Function sFIT_Logarithmic(ByVal data() As Double) As Object

            Dim x = xToVector(data)

            Dim result = CDbl(xFIT_Logarithmic(x))

            Return result

        End Function

#End Region
#End Region
#Region "Multivariate distributions"
#Region "Functions and subs"
#Region "Multivariate normal distribution"

        Public Shared Function sRAND_MultivariateNormal(
                ByVal MeanVector() As Double,
                ByVal CovarianceMatrix(,) As Object,
                Optional ByVal SampleSize As Object = 8348712389471288784L) As Object

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim mu = xToVector(MeanVector)
            ' The covariance range is read through xToSymmetricMatrix before being passed with the
            ' mean vector to the distribution constructor.
            Dim C = xToSymmetricMatrix(CovarianceMatrix)
            Dim distribution = New MultivariateNormalDistribution(mu, C)
            Dim rng As New Extreme.Statistics.Random.MersenneTwister()

            ' A missing size and a size of 1 both return one vector as a 1-D array. Any other size
            ' returns a matrix of draws.
            If sIsMissing(SampleSize) Then

                Dim x = distribution.Sample(rng)
                Dim result = xFromVectorTo1d(x)

                Return result

            ElseIf SampleSize = 1 Then

                Dim x = distribution.Sample(rng)
                Dim result = xFromVectorTo1d(x)

                Return result

            Else

                ' SampleSize is truncated by CInt, so 3.6 requests 4 draws; the variates are
                ' filled from the same generator before conversion with xFromDenseMatrix.
                Dim n = CInt(SampleSize)
                Dim values = distribution.GetRandomVariates(rng, n)
                distribution.FillSamples(rng, values)
                Dim result = xFromDenseMatrix(values)

                Return result

            End If

        End Function
#End Region
#End Region
#End Region
    End Class
End Class
