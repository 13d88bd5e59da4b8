''' <summary>
''' Shared state of the simulations (slots 0 to 99, one per "Sim" number minus 1) and of the random
''' sequence functions (slots 0 to 100, one per SequenceNumber minus 1).
''' </summary>
Public Module SAFESimulationsGlobals

    Public SimLoaded(99), SimFreezed(99), SimCompleted(99) As Integer
    ''' <summary>One array per slot, indexed (row, column, sample).</summary>
    Public SimData(99)(,,), SimDatatmp(99)(,,) As Double
    Public SimRangeSource(99), SimSheetSource(99), SimWorkbookSource(99) As String
    Public SimRangeHeight(99), SimRangeWidth(99), SimSampleSize(99) As Integer
    Public SimTime(99), SimElapsedTime(99) As String
    Public SimMean(99), SimStandardDeviation(99) As Double
    Public SimCurrentBeginningTime As Date
    Public SimCurrentElapsedTime As TimeSpan
    Public SimStopButtonWasClicked As Boolean = False

    Public GlobalSimTabPaneByCol As Boolean = True
    Public GlobalSimTabPaneRangeSource As String = Nothing

    Public SequenceFaureCurrent(100), SequenceFaureSampleDimension(100), SequenceFaureMaximumNumberOfSamples(100) As Integer
    Public SequenceFaureSamples(100)(,) As Double
    Public SequenceHaltonCurrent(100), SequenceHaltonSampleDimension(100), SequenceHaltonMaximumNumberOfSamples(100) As Integer
    Public SequenceHaltonSamples(100)(,) As Double
    Public SequenceMersenneTwister(100) As Extreme.Statistics.Random.MersenneTwister
    Public SequenceGFSR(100) As Extreme.Statistics.Random.GfsrGenerator
    Public SequenceRanLuxFastest(100), SequenceRanLuxBalanced(100), SequenceRanLuxHighQuality(100) As Extreme.Statistics.Random.RanLux
    Public SequenceMersenneTwisterSeed(100), SequenceGFSRSeed(100), SequenceRanLuxFastestSeed(100), SequenceRanLuxBalancedSeed(100), SequenceRanLuxHighQualitySeed(100) As Integer
    Public SequenceAntithetic(100) As Extreme.Statistics.Random.MersenneTwister
    Public SequenceAntitheticPrevious(100)() As Double
    Public SequenceAntitheticSeed(100) As Integer
    Public SequenceAntitheticNewSample(100) As Boolean
    Public SequenceCorrelatedUniformCorrelationMatrix As Object(,)
    Public SequenceCorrelatedUniformCholesky As Object

    ''' <summary>
    ''' The first free simulation number (1-based): the lowest slot not loaded. 0 when all 100 slots
    ''' are taken.
    ''' </summary>
    Public Function cGetNextAvailableSimNumberControl() As Integer
        For i As Integer = 0 To 99
            If SimLoaded(i) <> 1 Then Return i + 1
        Next
        Return 0
    End Function

End Module
