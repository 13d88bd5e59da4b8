' Worksheet functions in the XLL container that read stored simulation results and produce uniform
' variates. The two simulation-data functions copy one row or one column of a stored simulation
' cube, across a range of samples, into a samples-by-cells array. The uniform functions either
' evaluate a default ContinuousUniformDistribution or draw from generators kept per slot in
' SAFESimulationsGlobals, at index SequenceNumber minus one. Because the generators persist,
' repeated recalculations continue one stream per slot instead of restarting it. Every random
' function first calls Volatile so Excel recalculates it on each recalculation. The correlated,
' antithetic and Faure functions also keep cached state between calls: a Cholesky factor, the
' previous sample, and a precomputed point set.
Option Explicit On

Imports ADFGVX_Algorithms
Imports gFileTools
Imports gExcelTools
Imports gTextTools
Imports gWeb
Imports System.Math
Imports System.Threading
Imports System.Threading.Thread
Imports System.Windows.Forms.DataVisualization.Charting
Imports Excel = Microsoft.Office.Interop.Excel
Imports Extreme.Mathematics.Optimization
Imports Extreme.Statistics
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Distances
Imports Extreme.Mathematics.EquationSolvers
Imports Extreme.Mathematics.LinearAlgebra
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Statistics.Tests
Imports excel2 = Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic

Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer


#Region "Simulation Data"

        ''' <summary>
        ''' Returns one row of the stored cube for each sample in the range, with one column per
        ''' cell of the chosen sheet row, read from SimData(row, column, sample). All arguments are
        ''' 1-based and both sample bounds are inclusive. Example: FromSample 3 and ToSample 5 give
        ''' StartSample 2 and EndSample 4, so the result is 3 rows by Width columns.
        ''' </summary>
        Public Shared Function sGetSimulationDataSelectedRow(ByVal SimNumber As Integer _
                                                           , ByVal RowNumber As Integer _
                                                           , Optional ByVal FromSample As Object = sMissing _
                                                           , Optional ByVal ToSample As Object = sMissing) As Object

            Dim Result(,) As Double
            Dim StartSample As Integer
            Dim EndSample As Integer = 0
            StartSample = 0
            Dim Width As Integer
            Dim OutputRow As Integer = 0
            ' SimNumber is 1-based, so simulation 1 uses slot 0 of each per-simulation array.
            Width = SAFESimulationsGlobals.SimRangeWidth(SimNumber - 1)
            Dim SampleIndex, ColumnIndex As Integer

            ' A missing ToSample means the last stored sample, which is SimSampleSize minus one in
            ' 0-based terms.
            If sIsMissing(ToSample) Then
                EndSample = SAFESimulationsGlobals.SimSampleSize(SimNumber - 1) - 1
            Else
                EndSample = CInt(ToSample - 1)
            End If
            ' A missing FromSample keeps StartSample at 0, the first sample.
            If Not sIsMissing(FromSample) Then StartSample = CInt(FromSample - 1)

            ' The upper bounds are inclusive, so this allocates EndSample - StartSample + 1 rows,
            ' one for each sample.
            ReDim Result(EndSample - StartSample, Width - 1)

            ' OutputRow counts from 0 while SampleIndex starts at StartSample, so output row r
            ' holds sample StartSample + r.
            For SampleIndex = StartSample To EndSample
                For ColumnIndex = 1 To Width
                    Result(OutputRow, ColumnIndex - 1) = SAFESimulationsGlobals.SimData(SimNumber - 1)(RowNumber - 1, ColumnIndex - 1, SampleIndex)
                Next
                OutputRow = OutputRow + 1
            Next

            Return Result

        End Function

        ''' <summary>
        ''' Does the same as the row version, but fixes the column and walks the rows. Each sample's
        ''' column of cells is laid out across one output row, so the result is samples by Height
        ''' rather than a vertical strip.
        ''' </summary>
        Public Shared Function sGetSimulationDataSelectedCol(ByVal SimNumber As Integer _
                                                           , ByVal ColNumber As Integer _
                                                           , Optional ByVal FromSample As Object = sMissing _
                                                           , Optional ByVal ToSample As Object = sMissing) As Object

            Dim Result(,) As Double
            Dim StartSample As Integer
            Dim EndSample As Integer = 0
            StartSample = 0
            Dim Height As Integer
            Dim OutputRow As Integer = 0
            Height = SAFESimulationsGlobals.SimRangeHeight(SimNumber - 1)
            Dim SampleIndex, RowIndex As Integer

            If sIsMissing(ToSample) Then
                EndSample = SAFESimulationsGlobals.SimSampleSize(SimNumber - 1) - 1
            Else
                EndSample = CInt(ToSample - 1)
            End If
            If Not sIsMissing(FromSample) Then StartSample = CInt(FromSample - 1)

            ' The output has one row per sample and one column per cell of the chosen sheet
            ' column.
            ReDim Result(EndSample - StartSample, Height - 1)

            For SampleIndex = StartSample To EndSample
                For RowIndex = 1 To Height
                    Result(OutputRow, RowIndex - 1) = SAFESimulationsGlobals.SimData(SimNumber - 1)(RowIndex - 1, ColNumber - 1, SampleIndex)
                Next
                OutputRow = OutputRow + 1
            Next

            Return Result

        End Function

#End Region

#Region "Uniform Distribution"

        ''' <summary>
        ''' Each call builds a new distribution with the parameterless constructor's default
        ''' interval, so nothing is cached and x is the only input.
        ''' </summary>
        Public Shared Function sPDF_Uniform(ByVal x As Double) As Object
            Dim Result As Double
            Dim Distribution As New ContinuousUniformDistribution()
            Result = Distribution.ProbabilityDensityFunction(x)
            Return Result
        End Function

        ''' <summary>
        ''' LeftTailProbability gives P(X &lt;= x) for the same default distribution.
        ''' </summary>
        Public Shared Function sCDF_Uniform(ByVal x As Double) As Object
            Dim Result As Double
            Dim Distribution As New ContinuousUniformDistribution()
            Result = Distribution.LeftTailProbability(x)
            Return Result
        End Function

        ''' <summary>
        ''' This maps a probability back to the quantile of the default distribution, which is the
        ''' inverse of sCDF_Uniform.
        ''' </summary>
        Public Shared Function sINV_Uniform(ByVal probability As Double) As Object
            Dim Result As Double
            Dim Distribution As New ContinuousUniformDistribution()
            Result = Distribution.InverseDistributionFunction(probability)
            Return Result
        End Function

        ''' <summary>
        ''' The draw uses the library's own default random source, so a seed can't be set and
        ''' results can't be repeated.
        ''' </summary>
        Public Shared Function sRAND_Uniform() As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result As Double
            Dim Distribution As New ContinuousUniformDistribution()
            Result = Distribution.Sample()
            Return Result
        End Function

        ''' <summary>
        ''' Keeps one RanLux generator per slot at the Fastest luxury level, together with the seed
        ''' it was built from. The generator is rebuilt only when the requested seed differs from
        ''' the stored one. Example: the first call with Seed 42 builds a generator and returns its
        ''' first value, and the next call with Seed 42 returns its second value. Calling with Seed
        ''' 43 restarts the slot.
        ''' </summary>
        Public Shared Function sRAND_Uniform_RanLuxFastest(Optional ByVal Seed As Object = sMissing _
                                                         , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result As Double
            Dim SequenceIndex, SeedValue As Integer

            ' A missing SequenceNumber selects slot 0. Separate cells can keep independent streams
            ' by passing different slot numbers.
            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SeedValue = 0
            If sIsMissing(Seed) Then
                ' Rnd lies in [0, 1) and CInt rounds, so the drawn seed is between 1 and
                ' 10001. A seed is drawn only when the slot has no generator yet; otherwise
                ' the slot's stored seed is kept so its stream continues.
                If SAFESimulationsGlobals.SequenceRanLuxFastest(CInt(SequenceNumber - 1)) Is Nothing Then
                    SeedValue = CInt(Rnd() * 10000) + 1
                Else
                    ' The slot's own stored seed is reused, so the comparison below finds it equal
                    ' and the existing stream is left alone.
                    SeedValue = SAFESimulationsGlobals.SequenceRanLuxFastestSeed(CInt(SequenceNumber - 1))
                End If
            Else
                SeedValue = CInt(Seed)
            End If
            SequenceIndex = CInt(SequenceNumber - 1)

            ' This comparison is the only thing that decides whether to rebuild. An unchanged seed
            ' keeps the stream advancing across recalculations.
            If SAFESimulationsGlobals.SequenceRanLuxFastestSeed(SequenceIndex) <> SeedValue Then
                SAFESimulationsGlobals.SequenceRanLuxFastest(SequenceIndex) = New Extreme.Statistics.Random.RanLux(SeedValue, Extreme.Statistics.Random.RanLuxLuxuryLevel.Fastest)
                SAFESimulationsGlobals.SequenceRanLuxFastestSeed(SequenceIndex) = SeedValue
            End If

            ' Each call consumes one value, so the slot's stream moves forward by one per
            ' evaluation.
            Result = SAFESimulationsGlobals.SequenceRanLuxFastest(SequenceIndex).NextDouble()
            Return Result
        End Function

        ''' <summary>
        ''' Works like the Fastest variant, but uses the Balanced luxury level and its own slot and
        ''' seed arrays. Slot 1 here is therefore independent of slot 1 of every other generator
        ''' function.
        ''' </summary>
        Public Shared Function sRAND_Uniform_RanLuxBalanced(Optional ByVal Seed As Object = sMissing _
                                                          , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result As Double
            Dim SequenceIndex, SeedValue As Integer

            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SeedValue = 0
            If sIsMissing(Seed) Then
                ' Draws a seed between 1 and 10001 only when the slot has no generator yet;
                ' otherwise the stored seed is reused so the stream continues.
                SeedValue = If(SAFESimulationsGlobals.SequenceRanLuxBalanced(CInt(SequenceNumber - 1)) Is Nothing, CInt(Rnd() * 10000) + 1, SAFESimulationsGlobals.SequenceRanLuxBalancedSeed(CInt(SequenceNumber - 1)))
            Else
                SeedValue = CInt(Seed)
            End If
            SequenceIndex = CInt(SequenceNumber - 1)

            If SAFESimulationsGlobals.SequenceRanLuxBalancedSeed(SequenceIndex) <> SeedValue Then
                SAFESimulationsGlobals.SequenceRanLuxBalanced(SequenceIndex) = New Extreme.Statistics.Random.RanLux(SeedValue, Extreme.Statistics.Random.RanLuxLuxuryLevel.Balanced)
                SAFESimulationsGlobals.SequenceRanLuxBalancedSeed(SequenceIndex) = SeedValue
            End If

            Result = SAFESimulationsGlobals.SequenceRanLuxBalanced(SequenceIndex).NextDouble()
            Return Result
        End Function

        ''' <summary>
        ''' Same slot and seed scheme as the other RanLux functions, at the BestQuality luxury level
        ''' with its own arrays.
        ''' </summary>
        Public Shared Function sRAND_Uniform_RanLuxHighQuality(Optional ByVal Seed As Object = sMissing _
                                                             , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result As Double
            Dim SequenceIndex, SeedValue As Integer

            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SeedValue = 0
            If sIsMissing(Seed) Then
                SeedValue = If(SAFESimulationsGlobals.SequenceRanLuxHighQuality(CInt(SequenceNumber - 1)) Is Nothing, CInt(Rnd() * 10000) + 1, SAFESimulationsGlobals.SequenceRanLuxHighQualitySeed(CInt(SequenceNumber - 1)))
            Else
                SeedValue = CInt(Seed)
            End If
            SequenceIndex = CInt(SequenceNumber - 1)

            If SAFESimulationsGlobals.SequenceRanLuxHighQualitySeed(SequenceIndex) <> SeedValue Then
                SAFESimulationsGlobals.SequenceRanLuxHighQuality(SequenceIndex) = New Extreme.Statistics.Random.RanLux(SeedValue, Extreme.Statistics.Random.RanLuxLuxuryLevel.BestQuality)
                SAFESimulationsGlobals.SequenceRanLuxHighQualitySeed(SequenceIndex) = SeedValue
            End If

            Result = SAFESimulationsGlobals.SequenceRanLuxHighQuality(SequenceIndex).NextDouble()
            Return Result
        End Function

        ''' <summary>
        ''' Same slot and seed scheme, using a GfsrGenerator built from the seed alone.
        ''' </summary>
        Public Shared Function sRAND_Uniform_GFSR(Optional ByVal Seed As Object = sMissing _
                                                , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result As Double
            Dim SequenceIndex, SeedValue As Integer

            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SeedValue = 0
            If sIsMissing(Seed) Then
                SeedValue = If(SAFESimulationsGlobals.SequenceGFSR(CInt(SequenceNumber - 1)) Is Nothing, CInt(Rnd() * 10000) + 1, SAFESimulationsGlobals.SequenceGFSRSeed(CInt(SequenceNumber - 1)))
            Else
                SeedValue = CInt(Seed)
            End If
            SequenceIndex = CInt(SequenceNumber - 1)

            If SAFESimulationsGlobals.SequenceGFSRSeed(SequenceIndex) <> SeedValue Then
                SAFESimulationsGlobals.SequenceGFSR(SequenceIndex) = New Extreme.Statistics.Random.GfsrGenerator(SeedValue)
                SAFESimulationsGlobals.SequenceGFSRSeed(SequenceIndex) = SeedValue
            End If

            Result = SAFESimulationsGlobals.SequenceGFSR(SequenceIndex).NextDouble()
            Return Result
        End Function

        ''' <summary>
        ''' Builds standard normals, multiplies them by the transposed Cholesky factor, then maps
        ''' each result back through the normal CDF. The output is a 1 x Dimension row of
        ''' uniforms in (0, 1). The correlation is imposed on the normals, so the uniforms'
        ''' correlation is close to the matrix entries but not equal to them.
        ''' </summary>
        Public Shared Function sRAND_Uniform_Correlated(ByVal CorrelationMatrix(,) As Object _
                                                      , Optional ByVal UncorrelatedUniformVector As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result(,) As Object
            Dim CorrelatedNormals(,) As Object
            Dim Normal As NormalDistribution
            Dim Dimension As Integer
            Dim NormalVector(,) As Object
            Dim UniformVector(,) As Object = Nothing

            ' The dimension is taken from the first-axis upper bound plus one, so the matrix rows
            ' give the number of output columns.
            Dimension = UBound(CorrelationMatrix, 1) + 1
            NormalVector = Nothing
            Normal = New NormalDistribution(0, 1)
            Dim i, j, k As Integer

            ' Without an input vector, fresh standard normals are drawn. With one, each supplied
            ' uniform in row 0 is turned into a normal through the inverse normal CDF, which makes
            ' the output repeatable for given inputs. The supplied vector must have at least
            ' Dimension entries in row 0.
            If sIsMissing(UncorrelatedUniformVector) Then
                ReDim NormalVector(0, Dimension - 1)
                For i = 0 To Dimension - 1
                    NormalVector(0, i) = Normal.Sample()
                Next
            Else
                UniformVector = UncorrelatedUniformVector
                ReDim NormalVector(0, Dimension - 1)
                For j = 0 To Dimension - 1
                    NormalVector(0, j) = Normal.InverseDistributionFunction(UniformVector(0, j))
                Next
            End If

            ' The stored matrix is the raw input, saved before the positive-definite adjustment.
            ' The next call therefore compares raw against raw, and the factor is recomputed only
            ' when the input changes.
            If sMxIsEqual(CorrelationMatrix, SAFESimulationsGlobals.SequenceCorrelatedUniformCorrelationMatrix) = False Then
                SAFESimulationsGlobals.SequenceCorrelatedUniformCorrelationMatrix = CorrelationMatrix
                ' Cholesky decomposition requires a positive-definite matrix, so the input is
                ' adjusted first; only the factor is cached.
                CorrelationMatrix = sMxCorrelationToPositiveDefinite(CorrelationMatrix)
                SAFESimulationsGlobals.SequenceCorrelatedUniformCholesky = sMxDecompositionCholesky(CorrelationMatrix)
            End If

            ' The 1 x Dimension normal row is multiplied by the transposed factor. The trailing
            ' sMissing arguments fill sMxMult's optional parameters.
            CorrelatedNormals = sMxMult(NormalVector, sMxT(SAFESimulationsGlobals.SequenceCorrelatedUniformCholesky), sMissing, sMissing, sMissing, sMissing, sMissing, sMissing, sMissing, sMissing)

            ReDim Result(0, Dimension - 1)
            For k = 0 To Dimension - 1
                ' The standard normal CDF maps each correlated normal back into (0, 1). Example: 0
                ' maps to 0.5, and 1.96 maps to about 0.975.
                Result(0, k) = Normal.LeftTailProbability(CorrelatedNormals(0, k))
            Next

            Return Result
        End Function

        ''' <summary>
        ''' Same slot and seed scheme as the RanLux functions, using a MersenneTwister built from
        ''' the seed.
        ''' </summary>
        Public Shared Function sRAND_Uniform_MersenneTwister(Optional ByVal Seed As Object = sMissing _
                                                           , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result As Double
            Dim SequenceIndex, SeedValue As Integer

            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SeedValue = 0
            If sIsMissing(Seed) Then
                SeedValue = If(SAFESimulationsGlobals.SequenceMersenneTwister(CInt(SequenceNumber - 1)) Is Nothing, CInt(Rnd() * 10000) + 1, SAFESimulationsGlobals.SequenceMersenneTwisterSeed(CInt(SequenceNumber - 1)))
            Else
                SeedValue = CInt(Seed)
            End If
            SequenceIndex = CInt(SequenceNumber - 1)

            If SAFESimulationsGlobals.SequenceMersenneTwisterSeed(SequenceIndex) <> SeedValue Then
                SAFESimulationsGlobals.SequenceMersenneTwister(SequenceIndex) = New Extreme.Statistics.Random.MersenneTwister(SeedValue)
                SAFESimulationsGlobals.SequenceMersenneTwisterSeed(SequenceIndex) = SeedValue
            End If

            Result = SAFESimulationsGlobals.SequenceMersenneTwister(SequenceIndex).NextDouble()
            Return Result
        End Function

        ''' <summary>
        ''' Alternates per slot between a fresh vector of uniforms u and its mirror 1 - u. Example:
        ''' a call returns 0.3, 0.8, the next returns 0.7, 0.2, and the one after draws a new pair.
        ''' Without a seed, each fresh vector comes from a newly created unseeded MersenneTwister.
        ''' With a seed, the slot's seeded generator is used, so the whole alternating sequence can
        ''' be repeated.
        ''' </summary>
        Public Shared Function sRAND_Uniform_Antithetic(Optional ByVal SampleDimension As Object = sMissing _
                                                      , Optional ByVal Seed As Object = sMissing _
                                                      , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Samples() As Double
            Dim SequenceIndex As Integer
            Dim Generator As Extreme.Statistics.Random.MersenneTwister
            Dim i1, i2, i3, i4, i5, i6 As Object

            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SequenceIndex = CInt(SequenceNumber - 1)
            ' The default dimension is 1, giving a single uniform per call.
            If sIsMissing(SampleDimension) Then SampleDimension = 1
            ReDim Samples(SampleDimension - 1)

            If sIsMissing(Seed) Then
                ' The NewSample flag flips on every call and decides whether this call draws or
                ' mirrors.
                If SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) Then
                    Generator = New Extreme.Statistics.Random.MersenneTwister()
                    For i1 = 0 To SampleDimension - 1
                        Samples(i1) = Generator.NextDouble()
                    Next
                    SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex) = Samples
                    SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = False
                Else
                    ' If the slot has no previous vector or a shorter one, the indexing throws.
                    ' The handler then draws a fresh vector and sets the flag so the next call
                    ' mirrors it.
                    Try
                        For i2 = 0 To SampleDimension - 1
                            Samples(i2) = 1 - SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex)(i2)
                        Next
                        SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = True
                    Catch ex As Exception
                        Generator = New Extreme.Statistics.Random.MersenneTwister()
                        For i3 = 0 To SampleDimension - 1
                            Samples(i3) = Generator.NextDouble()
                        Next
                        SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex) = Samples
                        SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = False
                    End Try
                End If
            End If

            If Not sIsMissing(Seed) Then
                ' The stored key is Seed + SampleDimension, so changing either one reseeds.
                ' Different pairs can give the same key: Seed 5 with dimension 3 and Seed 6
                ' with dimension 2 both give 8, so a change in the stored sample's length also
                ' reseeds.
                If Seed + SampleDimension <> SAFESimulationsGlobals.SequenceAntitheticSeed(SequenceIndex) _
                   OrElse SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex) Is Nothing _
                   OrElse UBound(SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex)) <> SampleDimension - 1 Then
                    ' Reseeding sets NewSample, so the block below starts with a fresh draw rather
                    ' than mirroring a vector from the old stream.
                    SAFESimulationsGlobals.SequenceAntithetic(SequenceIndex) = New Extreme.Statistics.Random.MersenneTwister(CInt(Seed))
                    SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = True
                    SAFESimulationsGlobals.SequenceAntitheticSeed(SequenceIndex) = CInt(Seed + SampleDimension)
                End If
                If Seed + SampleDimension = SAFESimulationsGlobals.SequenceAntitheticSeed(SequenceIndex) Then
                    ' The fresh draw comes from the slot's seeded generator. A given Seed and
                    ' dimension therefore yield u1, 1 - u1, u2, 1 - u2 and so on.
                    If SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) Then
                        For i4 = 0 To SampleDimension - 1
                            Samples(i4) = SAFESimulationsGlobals.SequenceAntithetic(SequenceIndex).NextDouble()
                        Next
                        SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex) = Samples
                        SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = False
                    Else
                        ' As in the unseeded branch, a missing or shorter previous vector falls
                        ' back to a fresh draw from the seeded generator.
                        Try
                            For i5 = 0 To SampleDimension - 1
                                Samples(i5) = 1 - SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex)(i5)
                            Next
                            SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = True
                        Catch ex As Exception
                            For i6 = 0 To SampleDimension - 1
                                Samples(i6) = SAFESimulationsGlobals.SequenceAntithetic(SequenceIndex).NextDouble()
                            Next
                            SAFESimulationsGlobals.SequenceAntitheticPrevious(SequenceIndex) = Samples
                            SAFESimulationsGlobals.SequenceAntitheticNewSample(SequenceIndex) = False
                        End Try
                    End If
                End If
            End If

            ' Returns a 1-D array of SampleDimension values.
            Return Samples
        End Function

        ''' <summary>
        ''' Precomputes MaximumNumberOfSamples Faure points of SampleDimension coordinates for the
        ''' slot. Each call returns the next point, and after the last point it wraps back to the
        ''' first. Example: with a maximum of 3, successive calls return points 0, 1, 2, 0, 1 and so
        ''' on.
        ''' </summary>
        Public Shared Function sRAND_Uniform_FaureSequence(ByVal SampleDimension As Integer _
                                                         , ByVal MaximumNumberOfSamples As Integer _
                                                         , Optional ByVal SequenceNumber As Object = sMissing) As Object
            _Module.CallWorksheetFunction(AddinExpress.MSO.ADXExcelWorksheetFunction.Volatile)
            Dim Result() As Double
            Dim SequenceIndex As Integer
            Dim Samples(,) As Double
            Dim Faure As Extreme.Statistics.Random.FaureSequence
            Dim SampleIndex, DimensionIndex, k As Integer

            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            SequenceIndex = CInt(SequenceNumber - 1)

            ' A change in either the dimension or the maximum rebuilds the whole table and
            ' restarts at point 0. Unchanged arguments keep stepping through the cached table.
            If SampleDimension <> SAFESimulationsGlobals.SequenceFaureSampleDimension(SequenceIndex) Or MaximumNumberOfSamples <> SAFESimulationsGlobals.SequenceFaureMaximumNumberOfSamples(SequenceIndex) Then
                Faure = New Extreme.Statistics.Random.FaureSequence(SampleDimension, MaximumNumberOfSamples, False)
                ReDim Samples(MaximumNumberOfSamples - 1, SampleDimension - 1)
                For SampleIndex = 1 To MaximumNumberOfSamples
                    ' MoveNext must run before Current is read, so the first stored row is the
                    ' sequence's first point.
                    Faure.MoveNext()
                    For DimensionIndex = 1 To SampleDimension
                        Samples(SampleIndex - 1, DimensionIndex - 1) = Faure.Current(DimensionIndex - 1)
                    Next
                Next
                SAFESimulationsGlobals.SequenceFaureSampleDimension(SequenceIndex) = SampleDimension
                SAFESimulationsGlobals.SequenceFaureMaximumNumberOfSamples(SequenceIndex) = MaximumNumberOfSamples
                SAFESimulationsGlobals.SequenceFaureCurrent(SequenceIndex) = 0
                SAFESimulationsGlobals.SequenceFaureSamples(SequenceIndex) = Samples
            End If

            ' The point is returned as a 1-D array with one entry per dimension.
            ReDim Result(SampleDimension - 1)
            For k = 0 To SampleDimension - 1
                Result(k) = SAFESimulationsGlobals.SequenceFaureSamples(SequenceIndex)(SAFESimulationsGlobals.SequenceFaureCurrent(SequenceIndex), k)
            Next

            ' When the cursor reaches the last stored point it resets to 0, so the index never
            ' passes the table's last row.
            If SAFESimulationsGlobals.SequenceFaureCurrent(SequenceIndex) + 1 >= MaximumNumberOfSamples Then
                SAFESimulationsGlobals.SequenceFaureCurrent(SequenceIndex) = 0
            Else
                SAFESimulationsGlobals.SequenceFaureCurrent(SequenceIndex) += 1
            End If

            Return Result
        End Function

#End Region

    End Class

End Class
