Imports SAFE.SAFEGeneralFunctions
Imports SAFE.SAFESimulations
Imports Extreme.Mathematics
Imports Extreme.Mathematics.Calculus
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Imports Extreme.Statistics.Hypothesis
Imports SAFEExtreme
Imports AddinExpress.MSO
Imports AddinExpress.XL
Imports System.Linq.Expressions
Imports System.Math
Imports Extreme.Statistics.Random
Imports Value2 = SAFE.SAFESimulations.Value
Partial Public Class XLLModule1
    Inherits AddinExpress.MSO.ADXXLLModule

    Partial Friend Class XLLContainer
        '''-------------------------------------------------------------------
        '''     Returns the (i,j,l) element of the Halton sequence.
        '''     The second i iterates on the samples. As a convention, if SampleDimension =1
        '''     and i=1 and j=1 then the l iterated first, if j = 1 and l =1 then
        '''     the i iterates on the samples.
        ''' 
        ''' Excel Returns: double (in an array).
        '''-------------------------------------------------------------------

        Public Shared Function sRAND_Uniform_HaltonSequence(SampleDimension As Integer, MaximumNumberOfSamples As Integer, Optional ByVal SequenceNumber As Object = 8348712389471288784L) As Object

            ' Volatile makes Excel call this again on every recalculation, so each recalculation
            ' moves the shared cursor on by one row. A non-volatile call would keep returning the
            ' same row.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            ' A missing SequenceNumber selects slot 1. Separate slot numbers keep separate tables
            ' and cursors, so two models can walk their own sequences without advancing each
            ' other.
            If sIsMissing(SequenceNumber) Then SequenceNumber = 1
            ' SequenceNumber is 1-based on the sheet, and the cached arrays are indexed from 0.
            ' For example, SequenceNumber 3 uses index 2.
            Dim sn As Integer = SequenceNumber - 1
            Dim hs As Extreme.Statistics.Random.HaltonSequence
            ' The cache is kept per sequence slot. The whole sample table is rebuilt only when the
            ' dimension or the sample count differs from what is stored in this slot. Changing
            ' either one discards the old table and starts again from row 0.
            Dim Generate As Boolean = (SampleDimension <> SequenceHaltonSampleDimension(sn)) Or (MaximumNumberOfSamples <> SequenceHaltonMaximumNumberOfSamples(sn))
            If Generate Then
                hs = New HaltonSequence(SampleDimension, MaximumNumberOfSamples)
                Dim Samples(0 To MaximumNumberOfSamples - 1, 0 To SampleDimension - 1) As Double
                ' The table holds one row per sample and one column per dimension. For example,
                ' SampleDimension 2 and MaximumNumberOfSamples 4 give a 4 x 2 table filled in
                ' generation order.
                For i = 1 To MaximumNumberOfSamples
                    ' MoveNext must come before Current is read, so row 0 holds the first
                    ' generated point.
                    hs.MoveNext()
                    For j = 1 To SampleDimension
                        Samples(i - 1, j - 1) = hs.Current(j - 1)
                    Next
                Next
                ' The table is stored together with the sizes it was built for, and the cursor is
                ' reset to 0. The next call with the same sizes reuses this table instead of
                ' regenerating it.
                SequenceHaltonSampleDimension(sn) = SampleDimension
                SequenceHaltonMaximumNumberOfSamples(sn) = MaximumNumberOfSamples
                SequenceHaltonCurrent(sn) = 0
                SequenceHaltonSamples(sn) = Samples
            End If
            ' Both SampleDimension and MaximumNumberOfSamples must be at least 1. A size of 0
            ' gives an empty table, and reading row 0 from it fails.
            Dim sample(0 To SampleDimension - 1) As Double
            ' One call returns one whole row, meaning all dimensions of a single point, read at
            ' the current cursor.
            For i = 0 To SampleDimension - 1
                sample(i) = SequenceHaltonSamples(sn)(SequenceHaltonCurrent(sn), i)
            Next
            ' The cursor wraps after the last row. With MaximumNumberOfSamples = 3, successive
            ' calls return rows 0, 1, 2, 0, 1 and so on, so the points repeat after that many
            ' calls.
            If SequenceHaltonCurrent(sn) + 1 >= MaximumNumberOfSamples Then
                SequenceHaltonCurrent(sn) = 0
            Else
                SequenceHaltonCurrent(sn) += 1
            End If


            Return sample
        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under the Uniform distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_Uniform(ByVal data() As Double) As Double

            Dim pdf As Double
            Dim d As New ContinuousUniformDistribution()
            Dim loglik As Double = 0

            ' UBound gives the last index, so the loop covers every element. An empty array gives
            ' an upper bound of -1, the loop does not run, and the result is 0.
            For i = 0 To UBound(data, 1)
                pdf = d.ProbabilityDensityFunction(data(i))
                ' Data outside the support of the parameterless uniform distribution has density
                ' 0. It ends the sum with Single.MinValue, which stays finite, instead of reaching
                ' Log(0).
                If pdf = 0 Then Return Single.MinValue
                loglik += Log(pdf)
            Next

            Return loglik
        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the 
        '''     Standard Normal distribution at x.
        '''     Alias of sPDF_Normal(x, 0, 1)
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_StandardNormal(ByVal x As Double)

            ' Fixed at mean 0 and standard deviation 1.
            Return sPDF_Normal(x, 0, 1)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the cumulative distribution function of the 
        '''     Standard Normal distribution at x.
        '''     Alias of sCDF_Normal(x, 0, 1)
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_StandardNormal(ByVal x As Double)

            ' Fixed at mean 0 and standard deviation 1.
            Return sCDF_Normal(x, 0, 1)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function of the
        '''     Standard Normal distribution.
        '''     Alias of sINV_Normal(probability, 0, 1).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_StandardNormal(ByVal probability As Double)

            Dim d As New NormalDistribution(0, 1)
            Dim res As Double

            res = d.InverseDistributionFunction(probability)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Standard Normal distribution.
        '''     The sample value is taken by calculating the inverse normal function of a
        '''     random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_StandardNormal(Optional ByVal UniformRandom = 8348712389471288784L)

            ' Volatile registration makes every recalculation produce a new draw when no uniform
            ' is supplied.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim d As New NormalDistribution(0, 1)
            Dim res As Double

            ' A supplied uniform goes through the inverse CDF, so the same uniform always yields
            ' the same value. Feeding one uniform cell to several RAND functions ties their draws
            ' together.
            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under the Standard Normal distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_StandardNormal(ByVal data() As Double) As Double


            Dim pdf As Double
            Dim d As New NormalDistribution(0, 1)
            Dim loglik As Double = 0

            For i = 0 To UBound(data, 1)
                pdf = d.ProbabilityDensityFunction(data(i))
                ' A density of exactly 0 can only come from underflow far in the tails, and it
                ' returns Single.MinValue instead of adding negative infinity.
                If pdf = 0 Then Return Single.MinValue
                loglik += Log(d.ProbabilityDensityFunction(data(i)))
            Next

            Return loglik
        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the 
        '''     Normal distribution at x.
        '''     The mean (mean) and the standard deviation(standard_dev) have to be entered.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_Normal(ByVal x As Double, ByVal mean As Double, ByVal standard_dev As Double)

            Dim d As New NormalDistribution(mean, standard_dev)
            Dim res As Double

            res = d.ProbabilityDensityFunction(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the 
        '''     Normal distribution at x.
        '''     The mean (mean) and the standard deviation(standard_dev) have to be entered.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_Normal(ByVal x As Double, ByVal mean As Double, ByVal standard_dev As Double)

            Dim d As New NormalDistribution(mean, standard_dev)
            Dim res As Double

            res = d.LeftTailProbability(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function (also called 
        '''     inverse cumulative function) of the Normal distribution at probability.
        '''     The mean (mean) and the standard deviation (standard_dev) have to be entered.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_Normal(ByVal probability As Double, ByVal mean As Double, ByVal standard_dev As Double)

            Dim d As New NormalDistribution(mean, standard_dev)
            Dim res As Double

            res = d.InverseDistributionFunction(probability)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Normal distribution.
        '''     The sample value is taken by calculating the inverse normal function of a
        '''     random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_Normal(ByVal mean As Double, ByVal standard_dev As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            ' Volatile, so without a supplied uniform each recalculation gives a new normal draw.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim d As New NormalDistribution(mean, standard_dev)
            Dim res As Double = 0

            ' A supplied uniform makes the draw reproducible through the inverse CDF, and a
            ' missing one uses the library sampler.
            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under the Normal distribution.
        '''     The mean (mean) and the standard deviation(standard_dev) have to be entered.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_Normal(ByVal data() As Double, ByVal mean As Double, ByVal standard_dev As Double)

            Dim parms As Vector = Vector.Create(New Double() {mean, standard_dev})
            ' parms holds mean then standard deviation, so parms(1) is the deviation. Only
            ' negative values are turned into #VALUE! here; zero is passed on.
            If parms(1) < 0 Then
                ' Functions declared without As return Object, which is what allows an Excel error
                ' value here and a Double on the other path.
                Return ADXExcelError.xlErrorValue
            Else
                Dim x As Vector = xToVector(data)
                Return xLOGLIK_Normal(x, parms)
            End If

        End Function

        '''-------------------------------------------------------------------
        '''     Makes a fit of the data with the Normal distribution. 
        '''     The mean value of the input data array mean will represent the 
        '''     mean value of the Normal distribution and the 
        '''     standard deviation value of the input data array standard_dev will represent the 
        '''     standard deviation of the Normal distribution.
        '''
        ''' Excel Returns: double (array)
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_Normal(ByVal data() As Double)


            Dim res(0 To 1) As Double
            ' The divisor is n, not n - 1, for the standard deviation. For example, {1, 2, 3}
            ' gives mean 2 and standard deviation sqrt(2/3) ≈ 0.816.
            res(0) = Stats.Mean(data)
            res(1) = Stats.PopulationStandardDeviation(data)

            Return res


        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the
        '''     t-Student distribution at x.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_TStudent(ByVal x As Double, ByVal degrees_of_freedom As Double)
            Dim res As Double
            Dim dist As New StudentTDistribution(degrees_of_freedom)

            res = dist.ProbabilityDensityFunction(x)
            Return res
        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the 
        '''     t-Student distribution at x.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_TStudent(ByVal x As Double, ByVal degrees_of_freedom As Double)

            Dim res As Double
            Dim dist As New StudentTDistribution(degrees_of_freedom)

            res = dist.LeftTailProbability(x)
            Return res
        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse Cumulative distribution function
        '''     (also called inverse distribution function) of the
        '''     t-Student distribution at probability.
        '''    . The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_TStudent(ByVal probability As Double, ByVal degrees_of_freedom As Double)

            Dim res As Double
            Dim dist As New StudentTDistribution(degrees_of_freedom)

            res = dist.InverseDistributionFunction(probability)
            Return res
        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the t-Student distribution.
        '''     The sample value is taken by calculating the inverse t-Student function of a
        '''     random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_TStudent(ByVal degrees_of_freedom As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            ' Volatile, so unsupplied draws change on every recalculation.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim res As Double
            Dim dist As New StudentTDistribution(degrees_of_freedom)

            res = 0
            If sIsMissing(UniformRandom) Then
                res = dist.Sample()
            Else
                res = dist.InverseDistributionFunction(UniformRandom)
            End If
            Return res
        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under the t-Student distribution.
        '''     The degrees of freedom value (degrees_of_freedom) has to be entered.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_TStudent(ByVal data() As Double, ByVal degrees_of_freedom As Double)

            Dim parms As Double = degrees_of_freedom
            ' Degrees of freedom must be strictly positive. Zero or below returns #VALUE! before
            ' the data is converted.
            If parms <= 0 Then
                Return ADXExcelError.xlErrorValue
            Else
                Dim x As Vector = xToVector(data)
                Return xLOGLIK_TStudent(x, parms)
            End If
        End Function

        '''-------------------------------------------------------------------
        '''     Makes a fit of the data with the t-Student distribution. 
        '''     Returns the degrees of freedom value (degrees_of_freedom)
        '''     of the fitted t-Student distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_TStudent(ByVal data() As Double)

            Dim x As Vector = xToVector(data)
            Return xFIT_TStudent(x)
        End Function
        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the 
        '''     Generalized t-Student distribution at x.
        '''     The function expects as parameters the mean value (mean),
        '''     the standard deviation(standard_dev), and the degrees of
        '''     freedom value (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------

        Public Shared Function sPDF_TStudentGeneralized(ByVal x As Double, ByVal mean As Double, ByVal standard_dev As Double, ByVal degrees_of_freedom As Double)

            Dim res As Double

            Dim nu As Double = degrees_of_freedom
            ' standard_dev is the standard deviation, as in sCDF_TStudentGeneralized, so the t
            ' scale is standard_dev*sqrt((nu-2)/nu).
            Dim s As Double = standard_dev * Sqrt((nu - 2) / nu)
            ' The normalizing constant Gamma((nu+1)/2) / (Gamma(nu/2)*sqrt(pi*nu)*s) is formed
            ' from a difference of LogGamma values. This keeps large nu from overflowing the Gamma
            ' function.
            Dim c As Double = Exp(Special.LogGamma((nu + 1) / 2) - Special.LogGamma(nu / 2)) * (1 / (Sqrt(PI * nu) * s))
            ' This is the kernel (1 + z^2/nu)^(-(nu+1)/2) with z = (x - mean)/s. nu and s are not
            ' checked.
            Dim d As Double = Math.Pow(1 + 1 / nu * Math.Pow(((x - mean) / s), 2), (-(nu + 1) / 2))
            res = c * d

            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the 
        '''     Generalized t-Student distribution evaluated at x.
        '''     The function expects  as parameters the mean value (mean),
        '''     the standard deviation(standard_dev), and the degrees of
        '''     freedom value (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_TStudentGeneralized(ByVal x As Double, ByVal mean As Double, ByVal standard_dev As Double, ByVal degrees_of_freedom As Double)

            Dim res As Double

            Dim v As Double = degrees_of_freedom
            ' The variance v/(v-2) only exists for v > 2. Smaller degrees of freedom return
            ' #VALUE! before the scale is computed.
            If v <= 2 Then Return ADXExcelError.xlErrorValue
            Dim s As Double = standard_dev
            If s <= 0 Then Return ADXExcelError.xlErrorValue
            Dim size As Double
            Dim y As Double
            ' This test always holds here, because v <= 2 has already returned above.
            If v > 2 Then
                ' In the generalized form, standard_dev is the real standard deviation and not the
                ' t scale. A t variable with v degrees of freedom has variance v/(v-2), so the
                ' scale is s*sqrt((v-2)/v). For example, v = 4 and s = 2 give a scale of
                ' 2*sqrt(0.5) ≈ 1.414.
                size = s * Math.Sqrt((v - 2) / v)
                ' The input is standardized with the scaled size, so the library's unit-scale t
                ' distribution can be used for the left tail.
                y = (x - mean) / size
                Dim dist As New StudentTDistribution(degrees_of_freedom)
                res = dist.LeftTailProbability(y)
            End If

            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function
        '''     (also called inverse Cumulative distribution function)
        '''     of the Generalized t-Student distribution at probability.
        '''     The function expects as parameters the mean value (mean),
        '''     the standard deviation(standard_dev), and the degrees of
        '''     freedom value (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_TStudentGeneralized(ByVal probability As Double, ByVal mean As Double, ByVal standard_dev As Double, ByVal degrees_of_freedom As Double)

            Dim res As Double
            Dim dist As New StudentTDistribution(degrees_of_freedom)
            Dim t As Double = dist.InverseDistributionFunction(probability)
            Dim v As Double = degrees_of_freedom
            ' The same v > 2 and s > 0 rules apply as in the cumulative function. When they fail,
            ' the quantile already computed above is discarded.
            If v <= 2 Then Return ADXExcelError.xlErrorValue
            Dim s As Double = standard_dev
            If s <= 0 Then Return ADXExcelError.xlErrorValue
            ' The scaled size is the same one the cumulative function uses, so for valid inputs
            ' this returns the x whose cumulative value is the given probability. For example,
            ' probability 0.5 always returns mean.
            Dim size As Double = s * Math.Sqrt((v - 2) / v)
            res = mean + t * size
            Return res
        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Generalized t-Student distribution.
        '''     The sample value is taken by calculating the inverse
        '''     Generalized t-Student function of a
        '''     random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameters the mean value (mean),
        '''     the standard deviation(standard_dev), and the degrees of
        '''     freedom value (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_TStudentGeneralized(ByVal mean As Double, ByVal standard_dev As Double, ByVal degrees_of_freedom As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            ' Volatile, so unsupplied draws change on every recalculation.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim res As Double
            Dim dist As New StudentTDistribution(degrees_of_freedom)
            Dim t As Double = 0

            If sIsMissing(UniformRandom) Then
                t = dist.Sample()
            Else
                t = dist.InverseDistributionFunction(UniformRandom)
            End If
            Dim v As Double = degrees_of_freedom
            Dim s As Double = standard_dev
            ' The rules are v > 2 and standard_dev > 0. When they fail, the draw taken above is
            ' dropped and #VALUE! is returned.
            If v <= 2 Then Return ADXExcelError.xlErrorValue
            If s <= 0 Then Return ADXExcelError.xlErrorValue
            ' The t draw is mapped to mean + t*s*sqrt((v-2)/v), so the sample has standard
            ' deviation s.
            Dim size As Double = s * Math.Sqrt((v - 2) / v)
            res = mean + t * size
            Return res
        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under 
        '''     the Generalized t-Student distribution.
        '''     The function expects as parameters the mean value  (mean),
        '''     the standard deviation(standard_dev),
        '''     the degrees of freedom value (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_TStudentGeneralized(ByVal data() As Double, ByVal mean As Double, ByVal standard_dev As Double, ByVal degrees_of_freedom As Double)

            Dim parms As Vector = Vector.Create(New Double() {mean, standard_dev, degrees_of_freedom})
            ' The order is mean, standard deviation, degrees of freedom. A negative deviation or
            ' non-positive degrees of freedom returns #VALUE!, and a zero deviation is passed on.
            If parms(1) < 0 Then Return ADXExcelError.xlErrorValue
            If parms(2) <= 0 Then Return ADXExcelError.xlErrorValue
            Dim x As Vector = xToVector(data)
            Return xLOGLIK_TStudentGeneralized(x, parms)
        End Function

        '''-------------------------------------------------------------------
        '''     Makes a fit of the data with the Generalized  
        '''     t-Student distribution. 
        '''     Returns the parameters of the fitted Generalized  
        '''     t-Student distribution,
        '''     arranged in the following way:
        '''     mean = data[0], standard_dev = data[1], degrees_of_freedom = data[2].
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_TStudentGeneralized(ByVal data() As Double)

            Dim x As Vector = xToVector(data)
            ' The fitted vector is ordered mean, standard deviation, degrees of freedom, and is
            ' returned as a one-dimensional array.
            Dim res As Vector = xFIT_TStudentGeneralized(x)
            Return xFromVectorTo1d(res)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the 
        '''     Standardized t-Student distribution at x.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_TStudentStandardized(ByVal x As Double, ByVal degrees_of_freedom As Integer)

            ' This uses the generalized density with mean 0 and standard_dev 1. The Integer
            ' degrees of freedom widen to Double.
            Return sPDF_TStudentGeneralized(x, 0, 1, degrees_of_freedom)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the 
        '''     Standardized t-Student distribution at x.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_TStudentStandardized(ByVal x As Double, ByVal degrees_of_freedom As Integer)

            ' Mean 0 and standard_dev 1 here mean unit variance through the generalized form. So
            ' this differs from sCDF_TStudent with the same degrees of freedom, and Integer
            ' degrees of freedom of 2 or less return #VALUE!.
            Return sCDF_TStudentGeneralized(x, 0, 1, degrees_of_freedom)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function
        '''     (also called inverse Cumulative distribution function)
        '''     of the Standardized t-Student distribution at probability.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_TStudentStandardized(ByVal probability As Double, ByVal degrees_of_freedom As Integer)

            ' This goes through the generalized inverse, so the result has unit variance, and
            ' degrees of freedom of 2 or less return #VALUE!.
            Return sINV_TStudentGeneralized(probability, 0, 1, degrees_of_freedom)

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Standardized t-Student distribution.
        '''     The sample value is taken by calculating the inverse
        '''     Standardized t-Student function of a
        '''     random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameter the degrees of freedom value
        '''     (degrees_of_freedom).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_TStudentStandardized(ByVal degrees_of_freedom As Integer, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            ' This passes UniformRandom on unchanged, so a supplied uniform gives a reproducible
            ' draw, and a missing one leads to an internal sample.
            Return sRAND_TStudentGeneralized(0, 1, degrees_of_freedom, UniformRandom)

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under 
        '''     the Standardized t-Student distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_TStudentStandardized(ByVal data() As Double, ByVal degrees_of_freedom As Double)

            Dim x As Vector
            Dim parms As Double = degrees_of_freedom
            ' Non-positive degrees of freedom return #VALUE! before any data conversion.
            If parms <= 0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_TStudentStandardized(x, parms)

        End Function

        '''-------------------------------------------------------------------
        '''     Makes a fit of the data with the Standardized  
        '''     t-Student distribution. 
        '''     Returns the degrees of freedom value (degrees_of_freedom)
        '''     of the fitted Standardized t-Student distribution.
        '''     The mean is 0 and the standard deviation is 1.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_TStudentStandardized(ByVal data() As Double)

            Dim x As Vector
            Dim dof As Double

            x = xToVector(data)

            ' The fitted degrees of freedom are converted to a single Double. The mean 0 and
            ' standard deviation 1 are fixed, not fitted.
            dof = CType(xFIT_TStudentStandardized(x), Double)

            Return dof

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the 
        '''     Cauchy distribution at x.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_Cauchy(ByVal x As Double, ByVal location As Double, ByVal scale As Double)

            Dim loc, sca As Double

            loc = location
            sca = scale
            ' Scale must be strictly positive. Zero would divide by zero in the standardized
            ' distance.
            If sca <= 0 Then Return ADXExcelError.xlErrorValue

            ' The density peaks at 1/(pi*sca) when x = location. For example, scale 2 gives about
            ' 0.159.
            Return 1 / (Math.PI * sca * (1 + Math.Pow((x - loc) / sca, 2)))

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the 
        '''     Cauchy distribution at x.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_Cauchy(ByVal x As Double, ByVal location As Double, ByVal scale As Double)

            Dim loc, sca As Double

            loc = location
            sca = scale
            ' Same rule as the density: a non-positive scale returns #VALUE! instead of a
            ' probability.
            If sca <= 0 Then Return ADXExcelError.xlErrorValue

            ' VB's / operator always yields a Double, so 1 / 2 is 0.5. The CDF is atan(z)/pi +
            ' 0.5, which gives 0.5 at x = location and 0.75 at x = location + scale.
            Return 1 / Math.PI * Math.Atan((x - loc) / sca) + 1 / 2

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function of the 
        '''     Cauchy distribution at probability.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_Cauchy(ByVal probability As Double, ByVal location As Double, ByVal scale As Double)

            Dim loc, sca As Double

            loc = location
            sca = scale
            ' The scale is checked before the probability, so a call with both invalid reports
            ' #VALUE!.
            If sca <= 0 Then Return ADXExcelError.xlErrorValue
            ' Probabilities of 0 and 1 map to tan(±pi/2), which is unbounded, so only the open
            ' interval (0, 1) is accepted. Anything else returns #NUM!.
            If probability <= 0 Or probability >= 1 Then Return ADXExcelError.xlErrorNum


            ' This is the Cauchy quantile loc + sca*tan(pi*(p - 0.5)). For example, p = 0.75 gives
            ' loc + sca, and p = 0.5 gives loc.
            Return loc + sca * Math.Tan(Math.PI * (probability - 1 / 2))

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Cauchy distribution.
        '''     The sample value is taken by calculating the inverse Cauchy function 
        '''     evaluated at a random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_Cauchy(ByVal location As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            ' Without a supplied uniform, a fresh uniform draw is pushed through sINV_Cauchy, so
            ' the sample obeys the same parameter and probability rules as the inverse.
            If sIsMissing(UniformRandom) Then
                Return sINV_Cauchy(sRAND_Uniform(), location, scale)
            Else
                ' A supplied uniform is passed as is. Values of 0 or 1 come back as #NUM! from
                ' sINV_Cauchy.
                Return sINV_Cauchy(UniformRandom, location, scale)
            End If

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under 
        '''     the Cauchy distribution.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_Cauchy(ByVal data() As Double, ByVal location As Double, ByVal scale As Double)

            Dim parms As Vector

            parms = Vector.Create(New Double() {location, scale})

            ' parms holds location then scale. A negative scale returns #VALUE!, and a zero scale
            ' is passed on.
            If parms(1) < 0 Then Return ADXExcelError.xlErrorValue
            Dim x As Vector = xToVector(data)
            Return xLOGLIK_Cauchy(x, parms)
        End Function

        '''-------------------------------------------------------------------
        '''     Makes a fit of the data with the 
        '''     Cauchy distribution. 
        '''     Fits the location and tha scale parameters, 
        '''     which will be arranged in the data array, 
        '''     as following: data[0] = location parameter, data[1] = scale parameter.
        '''     
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_Cauchy(ByVal data() As Double)

            Dim x, res As Vector

            x = xToVector(data)
            ' The fitted vector is ordered location, scale.
            res = xFIT_Cauchy(x)

            Return xFromVectorTo1d(res)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probabiliti density function of the
        '''     Triangular distribution at x.
        '''     The function expects as parameters the minimum value
        '''     (minimum), the most likely value (mode)
        '''     and the maximum value (maximum) of the distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_Triangular(ByVal x As Double, ByVal minimum As Double, ByVal mode As Double, ByVal maximum As Double)

            Dim res As Double
            ' TriangularDistribution takes minimum, maximum, mode in that order, while this
            ' worksheet function takes minimum, mode, maximum. The same swap appears in every
            ' triangular function below.
            Dim d As New TriangularDistribution(minimum, maximum, mode)

            res = d.ProbabilityDensityFunction(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the
        '''     Triangular distribution at x.
        '''     The function expects as parameters the minimum value
        '''     (minimum), the most likely value (mode)
        '''     and the maximum value (maximum) of the distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_Triangular(ByVal x As Double, ByVal minimum As Double, ByVal mode As Double, ByVal maximum As Double)

            Dim res As Double
            Dim d As New TriangularDistribution(minimum, maximum, mode)

            res = d.LeftTailProbability(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function (also called 
        '''     inverse Cumulative distribution function) of the
        '''     Triangular distribution at probability.
        '''     The function expects as parameters the minimum value
        '''     (minimum), the most likely value (mode)
        '''     and the maximum value (maximum) of the distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_Triangular(ByVal probability As Double, ByVal minimum As Double, ByVal mode As Double, ByVal maximum As Double)

            Dim res As Double
            Dim d As New TriangularDistribution(minimum, maximum, mode)

            res = d.InverseDistributionFunction(probability)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Triangular distribution.
        '''     The sample value is taken by calculating the inverse Triangular function 
        '''     evaluated at a random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameters the minimum value
        '''     (minimum), the most likely value (mode)
        '''     and the maximum value (maximum) of the distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_Triangular(ByVal minimum As Double, ByVal mode As Double, ByVal maximum As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            ' Volatile, so unsupplied draws change on every recalculation.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim res As Double
            Dim d As New TriangularDistribution(minimum, maximum, mode)

            If sIsMissing(UniformRandom) Then
                res = d.Sample
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data 
        '''     under the Triangular distribution.
        '''     The function expects as parameters the minimum value
        '''     (minimum), the most likely value (mode)
        '''     and the maximum value (maximum) of the distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_Triangular(ByVal data() As Double, ByVal minimum As Double, ByVal mode As Double, ByVal maximum As Double)

            Dim pdf As Double
            Dim loglik As Double = 0


            For i = 0 To UBound(data, 1)
                pdf = sPDF_Triangular(data(i), minimum, mode, maximum)
                ' Any point outside [minimum, maximum] has density 0. The sum then stops with
                ' Single.MinValue, a very large finite negative number, instead of taking Log(0),
                ' which gives negative infinity.
                If pdf = 0 Then Return Single.MinValue
                loglik += Log(pdf)
            Next

            Return loglik

        End Function

        '''-------------------------------------------------------------------
        '''     The function fits the data with the Triangular 
        '''     distribution. The minimum value
        '''     (minimum), the most likely value (mode),
        '''     and the maximum value (maximum)
        '''     of the distribution are returned in the data array values
        '''     data[0], data[1] and data[2] respectively.
        '''
        ''' Excel Returns: double (array)
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_Triangular(ByVal data() As Double)

            Dim res() As Double
            Dim minimum, maximum As Double
            Dim mode As Object
            minimum = ArrayMath.Min(data)
            maximum = ArrayMath.Max(data)
            ' The mode comes from sMode as an Object and is converted to Double when stored.
            mode = sMode(data)

            ReDim res(0 To 2)

            ' The order is minimum, mode, maximum, matching the argument order of sPDF_Triangular,
            ' so the result can be fed straight back. The minimum and maximum are the sample
            ' extremes, so every data point lies inside the fitted support.
            res(0) = minimum
            res(1) = CType(mode, Double)
            res(2) = maximum


            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the
        '''     Lognormal distribution at x.
        '''     The function expects as parameters the mean (mean_log) and
        '''     the standard deviation (standard_dev_log) of the logarithm
        '''     of the Lognormal distribution.
        ''' 
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_Lognormal(ByVal x As Double, ByVal mean_log As Double, ByVal standard_dev_log As Double)

            Dim res As Double
            Dim d As New LognormalDistribution(mean_log, standard_dev_log)

            res = d.ProbabilityDensityFunction(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the
        '''     Lognormal distribution at x.
        '''     The function expects as parameters the mean (mean_log) and
        '''     the standard deviation (standard_dev_log) of the logarithm
        '''     of the Lognormal distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_Lognormal(ByVal x As Double, ByVal mean_log As Double, ByVal standard_dev_log As Double)

            Dim res As Double
            Dim d As New LognormalDistribution(mean_log, standard_dev_log)

            res = d.LeftTailProbability(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function (also called
        '''     inverse Cumulative distribution function)
        '''     of the
        '''     Lognormal distribution at Probability.
        '''     The function expects as parameters the mean (mean_log) and
        '''     the standard deviation (standard_dev_log) of the logarithm
        '''     of the Lognormal distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_Lognormal(ByVal probability As Double, ByVal mean_log As Double, ByVal standard_dev_log As Double)

            Dim res As Double
            Dim d As New LognormalDistribution(mean_log, standard_dev_log)

            res = d.InverseDistributionFunction(probability)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Lognormal.
        '''     The sample value is taken by calculating the inverse Lognormal function 
        '''     evaluated at a random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameters the mean (mean_log) and
        '''     the standard deviation (standard_dev_log) of the logarithm
        '''     of the Lognormal distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_Lognormal(ByVal mean_log As Double, ByVal standard_dev_log As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            ' Volatile, so unsupplied draws change on every recalculation.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim res As Double
            Dim d As New LognormalDistribution(mean_log, standard_dev_log)

            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data under the Lognormal distribution.
        '''     The function expects as parameters the mean (mean_log) and
        '''     the standard deviation (standard_dev_log) of the logarithm
        '''     of the Lognormal distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_Lognormal(ByVal data() As Double, ByVal mean_log As Double, ByVal standard_dev_log As Double)


            Dim pdf As Double
            Dim loglik As Double = 0

            For i = 0 To UBound(data, 1)
                pdf = sPDF_Lognormal(data(i), mean_log, standard_dev_log)
                ' Non-positive data has lognormal density 0, so it returns Single.MinValue instead
                ' of adding Log(0).
                If pdf = 0 Then Return Single.MinValue
                loglik += Log(pdf)
            Next

            Return loglik
        End Function

        '''-------------------------------------------------------------------
        '''     The function fits the data with the Lognormal distribution.
        '''     The mean of the logarithm
        '''     (mean_log) of the Lognormal distribution
        '''     is returned in the data array value data[0].
        '''     The standard deviation of the logarithm
        '''     (standard_dev_log) of the Lognormal distribution
        '''     is returned in the data array value data[1].
        '''
        ''' Excel Returns: double (array)
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_Lognormal(ByVal data() As Double)

            Dim x() As Double
            Dim i As Integer
            Dim n As Integer

            ' n is the upper bound, not the count, so x gets the same n + 1 elements as data.
            n = UBound(data, 1)

            ReDim x(0 To n)
            For i = 0 To n
                ' Every value must be positive. Math.Log gives negative infinity for 0 and NaN for
                ' negatives, and either one carries into the mean and deviation.
                x(i) = Math.Log(data(i))
            Next

            Dim res(0 To 1) As Double
            ' This takes the mean and population standard deviation (divisor n) of the logs. For
            ' example, data {1, e, e^2} has logs {0, 1, 2}, which give mean_log 1 and
            ' standard_dev_log sqrt(2/3) ≈ 0.816.
            res(0) = Stats.Mean(x)
            res(1) = Stats.PopulationStandardDeviation(x)

            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the
        '''     Gumbel distribution at x.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_Gumbel(ByVal x As Double, ByVal location As Double, ByVal scale As Double)

            Dim res As Double
            Dim d As New GumbelDistribution(location, scale)

            res = d.ProbabilityDensityFunction(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of 
        '''     the Gumbel distribution at x. 
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_Gumbel(ByVal x As Double, ByVal location As Double, ByVal scale As Double)

            Dim res As Double
            Dim d As New GumbelDistribution(location, scale)

            res = d.LeftTailProbability(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function (also called 
        '''     inverse Cumulative distribution function)
        '''     of the Gumbel distribution at probability. 
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_Gumbel(ByVal probability As Double, ByVal location As Double, ByVal scale As Double)

            Dim res As Double
            Dim d As New GumbelDistribution(location, scale)

            res = d.InverseDistributionFunction(probability)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Simulates a sample from the Gumbel.
        '''     The sample value is taken by calculating the inverse Gumbel function 
        '''     evaluated at a random sample from the Continuous Uniform distribution
        '''     (by default between 0 and 1).
        '''     A different uniform random number (between 0 and 1) can be
        '''     entered as a parameter of this function.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sRAND_Gumbel(ByVal location As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L)

            ' Volatile, so unsupplied draws change on every recalculation.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim res As Double
            Dim d As New GumbelDistribution(location, scale)

            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Calculates the loglikelihood of the data 
        '''     under the Gumbel distribution.
        '''     The function expects as parameters the location parameter (location)
        '''     and the scale parameter(scale).
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sLOGLIK_Gumbel(ByVal data() As Double, ByVal location As Double, ByVal scale As Double)

            Dim parms As Vector
            parms = Vector.Create(New Double() {location, scale})

            ' parms holds location then scale, and only a negative scale is turned into #VALUE!.
            If parms(1) < 0 Then Return ADXExcelError.xlErrorValue
            Dim x As Vector = xToVector(data)
            Return xLOGLIK_Gumbel(x, parms)
        End Function

        '''-------------------------------------------------------------------
        '''     The function fits the data with the 
        '''     Gumbel distribution. The location parameter
        '''     (location)
        '''     of the Gumbel distribution
        '''     is returned in the data array value data[0].
        '''     The scale parameter
        '''     (scale) of the Gumbel distribution
        '''     is returned in the data array value data[1].
        '''
        ''' Excel Returns: double (array)
        '''-------------------------------------------------------------------
        Public Shared Function sFIT_Gumbel(ByVal data() As Double)


            Dim res As Vector
            Dim x As Vector

            x = xToVector(data)
            ' The fitted vector is ordered location, scale.
            res = xFIT_Gumbel(x)

            Return xFromVectorTo1d(res)

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the probability density function of the 
        '''     Beta distribution at x.
        '''     The function expects as parameters the exponent values alpha and beta
        '''     (alpha, beta) of the Beta distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sPDF_Beta(ByVal x As Double, ByVal alpha As Double, ByVal beta As Double)

            Dim res As Double
            Dim d As New BetaDistribution(alpha, beta)

            res = d.ProbabilityDensityFunction(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the Cumulative distribution function of the 
        '''     Beta distribution at x.
        '''     The function expects as parameters the exponent values alpha and beta
        '''     (alpha, beta) of the Beta distribution.
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sCDF_Beta(ByVal x As Double, ByVal alpha As Double, ByVal beta As Double)

            Dim res As Double
            Dim d As New BetaDistribution(alpha, beta)

            res = d.LeftTailProbability(x)
            Return res

        End Function

        '''-------------------------------------------------------------------
        '''     Returns the value of the inverse distribution function (also called
        '''     inverse Cumulative distribution function) 
        '''     of the Beta distribution at probability.
        '''     The function expects as parameters the exponent values alpha and beta
        '''     (alpha, beta) of the Beta distribution.
        '''
        ''' Excel Returns: double
        '''-------------------------------------------------------------------
        Public Shared Function sINV_Beta(ByVal probability As Double, ByVal alpha As Double, ByVal beta As Double)

            Dim res As Double
            Dim d As New BetaDistribution(alpha, beta)

            res = d.InverseDistributionFunction(probability)
            Return res

        End Function

    End Class

End Class
