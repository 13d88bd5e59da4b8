' Excel worksheet functions for the Beta, PERT, normal-kernel, piecewise-linear, Pareto,
' generalized Pareto and chi-square distributions, giving densities, cumulative probabilities,
' quantiles, random draws, log-likelihoods and fits. Most functions build an Extreme.Statistics
' distribution object on each call and query it, and report bad parameters as Excel error values.
' PERT maps its minimum, most likely value and maximum onto a Beta and delegates to sCDF_Beta and
' sINV_Beta. The kernel functions chain density, then numerical integration, then root finding,
' then random draws. Log-likelihoods and fits for some families check parameters against the data
' and then hand the work to SAFEExtreme.
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports Extreme.Mathematics
Imports Extreme.Statistics
Imports Extreme.Statistics.Distributions
Partial Public Class XLLModule1
    Inherits ADXXLLModule

    Partial Friend Class XLLContainer

        ''' <summary>
        ''' The cell is marked volatile so it recalculates on every sheet calculation. Alpha and
        ''' beta must both be positive, otherwise #VALUE! is returned.
        ''' </summary>
        Public Shared Function sRAND_Beta(ByVal alpha As Double, ByVal beta As Double, Optional UniformRandom As Object = Nothing) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            If alpha <= 0 Then Return ADXExcelError.Value
            If beta <= 0 Then Return ADXExcelError.Value
            Dim d As New Extreme.Statistics.Distributions.BetaDistribution(alpha, beta)
            Dim res As Double
            ' With no uniform number supplied the library draws its own sample. With one, the
            ' inverse CDF maps it to a quantile (for example 0.5 gives the median), so the same
            ' uniform input always reproduces the same draw.
            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function
        ''' <summary>
        ''' The parameters are packed into a Vector in the order alpha, beta, which is the layout
        ''' SAFEExtreme.xLOGLIK_Beta receives. Non-positive values are rejected before the data is
        ''' converted.
        ''' </summary>
        Public Shared Function sLOGLIK_Beta(ByVal data() As Double, ByVal alpha As Double, ByVal beta As Double) As Object
            Dim p As Vector = Vector.Create(alpha, beta)
            If p(0) <= 0 Then Return ADXExcelError.Value
            If p(1) <= 0 Then Return ADXExcelError.Value
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Beta(v, p)
        End Function
        ''' <summary>
        ''' Whatever vector xFIT_Beta produces is returned as a one-dimensional array, so the result
        ''' can fill several cells.
        ''' </summary>
        Public Shared Function sFIT_Beta(ByVal data() As Double) As Object
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Dim z As Vector = SAFEExtreme.xFIT_Beta(v)
            Return SAFEExtreme.xFromVectorTo1d(z)

        End Function
        ''' <summary>
        ''' The density is not computed in closed form. It is a central difference of sCDF_Pert with
        ''' step delta: (F(x+1e-6) − F(x−1e-6)) / 2e-6, so its accuracy depends on the CDF's
        ''' precision.
        ''' </summary>
        Public Shared Function sPDF_Pert(ByVal x As Double, ByVal minimum As Double, ByVal most_likely As Double, ByVal maximum As Double, Optional lambda As Object = Nothing) As Object

            ' A missing lambda defaults to 4, the usual PERT weighting of the most likely value.
            If sIsMissing(lambda) Then lambda = 4

            Dim lambda_val As Integer = lambda
            Dim m As Double
            Dim delta As Double
            Dim res As Double

            Dim mu As Double
            Dim md As Double
            Dim a As Double
            Dim b As Double

            m = most_likely
            a = minimum
            b = maximum

            ' Strict ordering is required: a most likely value equal to either bound yields #NUM!.
            If a >= most_likely Then Return ADXExcelError.Num
            If most_likely >= b Then Return ADXExcelError.Num

            delta = 0.000001

            mu = sCDF_Pert(x + delta, minimum, most_likely, maximum, lambda)
            md = sCDF_Pert(x - delta, minimum, most_likely, maximum, lambda)

            res = (mu - md) / (2 * delta)
            Return res
        End Function
        ''' <summary>
        ''' x is rescaled to z = (x − a)/(b − a) on the unit interval and evaluated under a Beta
        ''' whose shapes come from the PERT parameters. Lambda is converted to Integer, so a
        ''' fractional lambda is rounded by Visual Basic's conversion rules before use.
        ''' </summary>
        Public Shared Function sCDF_Pert(ByVal x As Double, ByVal minimum As Double, ByVal most_likely As Double, ByVal maximum As Double, Optional lambda As Object = Nothing) As Object
            If sIsMissing(lambda) Then lambda = 4

            Dim lambda_val As Integer = lambda
            Dim alpha As Double
            Dim beta As Double
            Dim m As Double
            Dim a As Double
            Dim b As Double

            m = most_likely
            a = minimum
            b = maximum

            If a >= most_likely Then Return ADXExcelError.Num
            If most_likely >= b Then Return ADXExcelError.Num

            Dim z As Double
            z = (x - a) / (b - a)
            ' Worked example: a=0, m=2, b=10, lambda=4 gives alpha = 1 + 4·0.2 = 1.8 and beta = 1
            ' + 4·0.8 = 4.2. The shapes always sum to 2 + lambda.
            alpha = 1 + lambda_val * (m - a) / (b - a)
            beta = 1 + lambda_val * (b - m) / (b - a)

            Return sCDF_Beta(z, alpha, beta)

        End Function
        ''' <summary>
        ''' Uses the same Beta mapping as sCDF_Pert, takes the Beta quantile on [0,1], and stretches
        ''' it back to [minimum, maximum].
        ''' </summary>
        Public Shared Function sINV_Pert(ByVal probability As Double, ByVal minimum As Double, ByVal most_likely As Double, ByVal maximum As Double, Optional lambda As Object = Nothing) As Object
            If sIsMissing(lambda) Then lambda = 4

            Dim lambda_val As Integer = lambda
            Dim alpha As Double
            Dim beta As Double
            Dim m As Double
            Dim a As Double
            Dim b As Double

            m = most_likely
            a = minimum
            b = maximum

            If a >= most_likely Then Return ADXExcelError.Num
            If most_likely >= b Then Return ADXExcelError.Num

            ' The bounds are excluded, so probabilities of exactly 0 or 1 give #NUM! instead of
            ' returning minimum or maximum.
            If probability <= 0 Or probability >= 1 Then Return ADXExcelError.Num

            alpha = 1 + lambda_val * (m - a) / (b - a)
            beta = 1 + lambda_val * (b - m) / (b - a)

            Dim res As Double
            res = sINV_Beta(probability, alpha, beta)
            ' For example, a Beta quantile of 0.25 with a=0 and b=10 becomes 2.5.
            res = res * (b - a) + a
            Return res
        End Function
        ''' <summary>
        ''' Draws by inverse transform through sINV_Pert. res is an Object, so any #NUM! raised
        ''' there for bad ordering or an out-of-range uniform passes straight back to the cell.
        ''' Lambda is forwarded as the original Object, and sINV_Pert applies the default and the
        ''' conversion.
        ''' </summary>
        Public Shared Function sRAND_Pert(ByVal minimum As Double, ByVal most_likely As Double, ByVal maximum As Double, Optional lambda As Object = Nothing, Optional UniformRandom As Object = Nothing) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            If sIsMissing(lambda) Then lambda = 4

            Dim lambda_val As Integer = lambda
            Dim a As Double
            Dim m As Double
            Dim b As Double

            m = most_likely
            a = minimum
            b = maximum

            Dim res As Object
            If sIsMissing(UniformRandom) Then
                res = sINV_Pert(sRAND_Uniform(), a, m, b, lambda)
            Else
                res = sINV_Pert(UniformRandom, a, m, b, lambda)
            End If
            Return res
        End Function
        ''' <summary>
        ''' Unlike the other PERT functions, this one accepts a most likely value equal to a bound
        ''' (minimum ≤ most likely ≤ maximum). It takes no lambda argument. Parameters go to
        ''' SAFEExtreme.xLOGLIK_Pert in the order minimum, most likely, maximum.
        ''' </summary>
        Public Shared Function sLOGLIK_Pert(ByVal data() As Double, ByVal minimum As Double, ByVal most_likely As Double, ByVal maximum As Double) As Object
            Dim p As Vector = Vector.Create(minimum, most_likely, maximum)
            If p(1) < minimum Then Return ADXExcelError.Value
            If p(1) > maximum Then Return ADXExcelError.Value
            If minimum > maximum Then Return ADXExcelError.Value
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Pert(v, p)
        End Function
        ''' <summary>
        ''' The fit is not an optimisation. It returns the sample minimum, whatever sMode gives for
        ''' the data, and the sample maximum, in the same order sLOGLIK_Pert expects its parameters.
        ''' </summary>
        Public Shared Function sFIT_Pert(ByVal data() As Double) As Object
            Dim minimum As Double
            Dim maximum As Double
            minimum = ArrayMath.Min(data)
            maximum = ArrayMath.Max(data)

            Dim m As Object = sMode(data)

            Dim res(2) As Double
            res(0) = minimum
            res(1) = m
            res(2) = maximum
            Return res
        End Function
        ''' <summary>
        ''' Gaussian kernel density estimate. The bandwidth follows the rule of thumb h =
        ''' (4σ⁵/(3n))^(1/5), and the density is the sum of standard normal densities of (x − xᵢ)/h
        ''' divided by n·h. For example, σ = 1 and n = 100 give h ≈ 0.42.
        ''' </summary>
        Public Shared Function sPDF_KernelNormal(ByVal x As Double, ByVal data() As Double) As Object
            Dim standdev As Double = Extreme.Statistics.Stats.StandardDeviation(data)
            ' The count assumes a zero-based array, so n is UBound + 1.
            Dim n As Integer = UBound(data) + 1
            Dim h As Double = (4 * standdev ^ 5 / (3 * n)) ^ (1 / 5)
            Dim i As Integer
            Dim sum As Double = 0

            Dim d As New Extreme.Statistics.Distributions.NormalDistribution(0, 1)
            For i = 0 To n - 1
                sum += d.ProbabilityDensityFunction((x - data(i)) / h)
            Next i
            Dim result As Double = sum / (n * h)
            Return result
        End Function
        ''' <summary>
        ''' Integrates the same kernel density from −∞ to x with an adaptive integrator. The
        ''' bandwidth is computed once per call and captured by the lambda, not recomputed for each
        ''' integrand evaluation.
        ''' </summary>
        Public Shared Function sCDF_KernelNormal(ByVal x As Double, ByVal data() As Double) As Object
            Dim standdev As Double = Extreme.Statistics.Stats.StandardDeviation(data)
            Dim n As Integer = UBound(data) + 1
            Dim h As Double = (4 * standdev ^ 5 / (3 * n)) ^ (1 / 5)
            Dim sum As Double = 0

            Dim d As New Extreme.Statistics.Distributions.NormalDistribution(0, 1)

            Dim pdf = Function(t As Double) As Double
                          ' sum is captured from the enclosing scope and the integrator calls this
                          ' function many times, so it must be reset on each call or earlier
                          ' evaluations would pile up.
                          sum = 0
                          For i As Integer = 0 To n - 1
                              sum += d.ProbabilityDensityFunction((t - data(i)) / h)
                          Next i
                          Return sum / (n * h)
                      End Function

            Dim integrator As New Extreme.Mathematics.Calculus.AdaptiveIntegrator()
            ' A relative tolerance of 0.001 limits the CDF to roughly three significant digits,
            ' and that precision carries into sINV_KernelNormal and sRAND_KernelNormal.
            integrator.RelativeTolerance = 0.001
            integrator.ConvergenceCriterion = ConvergenceCriterion.WithinRelativeTolerance

            Dim result As Double = integrator.Integrate(pdf, Double.NegativeInfinity, x)
            Return result
        End Function
        ''' <summary>
        ''' Finds the quantile by Dekker–Brent root finding on CDF(t) − probability. Every solver
        ''' step runs a full numerical integration. The bracket is [min − 2·range, 2·max], so data
        ''' from 1 to 5 gives [−7, 10]. The target must change sign inside that bracket for the
        ''' solver to find a root.
        ''' </summary>
        Public Shared Function sINV_KernelNormal(ByVal probability As Double, ByVal data() As Double) As Object
            Dim solver As New Extreme.Mathematics.EquationSolvers.DekkerBrentSolver
            solver.LowerBound = ArrayMath.Min(data) - 2 * (ArrayMath.Max(data) - ArrayMath.Min(data))
            solver.UpperBound = ArrayMath.Max(data) * 2
            solver.TargetFunction = _
                    Function(t)
                        Return sCDF_KernelNormal(t, data) - probability
                    End Function
            Dim result As Double = solver.Solve()
            Return result
        End Function
        ''' <summary>
        ''' Inverse-transform draw through sINV_KernelNormal. Each draw costs a root search of
        ''' integrations, so it becomes slow on large data.
        ''' </summary>
        Public Shared Function sRAND_KernelNormal(ByVal data() As Double, Optional UniformRandom As Object = Nothing) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim res As Double
            If sIsMissing(UniformRandom) Then
                res = sINV_KernelNormal(sRAND_Uniform(), data)
            Else
                res = sINV_KernelNormal(UniformRandom, data)
            End If
            Return res
        End Function
        ''' <summary>
        ''' In-sample log-likelihood: each point's density comes from a kernel estimate built from
        ''' all the points, itself included, which costs about n² kernel evaluations. A zero density
        ''' returns Single.MinValue as a very large negative number, because the log of zero is
        ''' undefined.
        ''' </summary>
        Public Shared Function sLOGLIK_KernelNormal(ByVal data() As Double) As Object
            Dim result As Double = 0
            Dim temp As Double
            For i As Integer = 0 To UBound(data)
                temp = sPDF_KernelNormal(data(i), data)
                If temp = 0 Then Return Single.MinValue
                result += Math.Log(temp)
            Next
            Return result
        End Function
        ''' <summary>
        ''' sIfRowToCol turns both ranges into the layout read here as (i, 0), so a row or a column
        ''' works. The intermediate points and their cumulative probabilities are paired by index
        ''' and passed with the bounds to PiecewiseDistribution.
        ''' </summary>
        Public Shared Function sPDF_PiecewiseLinear(ByVal x As Double, ByVal minimum As Double, ByVal maximum As Double, ByVal IntermediaryValues As Object, ByVal CDF_IntermediaryValues As Object) As Object
            Dim tempIV As Object = sIfRowToCol(IntermediaryValues)
            Dim inter(), cdf() As Double
            Dim v As Object = sIfRowToCol(CDF_IntermediaryValues)
            Dim uboundIV = UBound(tempIV)
            Dim uboundCDF = UBound(v)

            ' UBound checks the first dimension, so the two ranges must have the same number of
            ' entries, otherwise #VALUE! is returned.
            If uboundCDF <> uboundIV Then Return ADXExcelError.Value

            ReDim inter(uboundIV)
            ReDim cdf(uboundIV)

            For i As Integer = 0 To uboundIV
                inter(i) = tempIV(i, 0)
                cdf(i) = v(i, 0)
            Next

            Dim d As New PiecewiseDistribution(minimum, maximum, inter, cdf)
            Dim res As Double = d.ProbabilityDensityFunction(x)

            Return res
        End Function
        ''' <summary>
        ''' Same input handling as sPDF_PiecewiseLinear. The result is P(X ≤ x) from
        ''' LeftTailProbability.
        ''' </summary>
        Public Shared Function sCDF_PiecewiseLinear(ByVal x As Double, ByVal minimum As Double, ByVal maximum As Double, ByVal IntermediaryValues As Object, ByVal CDF_IntermediaryValues As Object) As Object
            Dim tempIV As Object = sIfRowToCol(IntermediaryValues)
            Dim inter(), cdf() As Double
            Dim v As Object = sIfRowToCol(CDF_IntermediaryValues)
            Dim uboundIV = UBound(tempIV)
            Dim uboundCDF = UBound(v)

            If uboundCDF <> uboundIV Then Return ADXExcelError.Value

            ReDim inter(uboundIV)
            ReDim cdf(uboundIV)

            For i As Integer = 0 To uboundIV
                inter(i) = tempIV(i, 0)
                cdf(i) = v(i, 0)
            Next

            Dim d As New PiecewiseDistribution(minimum, maximum, inter, cdf)
            Dim res As Double = d.LeftTailProbability(x)

            Return res
        End Function
        ''' <summary>
        ''' Same input handling as sPDF_PiecewiseLinear. The probability goes directly to the
        ''' library's inverse CDF, with no range check here.
        ''' </summary>
        Public Shared Function sINV_PiecewiseLinear(ByVal probability As Double, ByVal minimum As Double, ByVal maximum As Double, ByVal IntermediaryValues As Object, ByVal CDF_IntermediaryValues As Object) As Object

            Dim tempIV As Object = sIfRowToCol(IntermediaryValues)
            Dim inter(), cdf() As Double
            Dim v As Object = sIfRowToCol(CDF_IntermediaryValues)
            Dim uboundIV = UBound(tempIV)
            Dim uboundCDF = UBound(v)

            If uboundCDF <> uboundIV Then Return ADXExcelError.Value

            ReDim inter(uboundIV)
            ReDim cdf(uboundIV)

            For i As Integer = 0 To uboundIV
                inter(i) = tempIV(i, 0)
                cdf(i) = v(i, 0)
            Next

            Dim d As New PiecewiseDistribution(minimum, maximum, inter, cdf)
            Dim res As Double = d.InverseDistributionFunction(probability)
            Return res
        End Function
        ''' <summary>
        ''' Rebuilds the distribution on every recalculation. With a supplied uniform it uses the
        ''' inverse CDF, so draws can be reproduced.
        ''' </summary>
        Public Shared Function sRAND_PiecewiseLinear(ByVal minimum As Double, ByVal maximum As Double, ByVal IntermediaryValues As Object, ByVal CDF_IntermediaryValues As Object, Optional UniformRandom As Object = Nothing) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)
            Dim tempIV As Object = sIfRowToCol(IntermediaryValues)
            Dim inter(), cdf() As Double
            Dim v As Object = sIfRowToCol(CDF_IntermediaryValues)
            Dim uboundIV = UBound(tempIV)
            Dim uboundCDF = UBound(v)

            If uboundCDF <> uboundIV Then Return ADXExcelError.Value

            ReDim inter(uboundIV)
            ReDim cdf(uboundIV)

            For i As Integer = 0 To uboundIV
                inter(i) = tempIV(i, 0)
                cdf(i) = v(i, 0)
            Next

            Dim d As New PiecewiseDistribution(minimum, maximum, inter, cdf)

            Dim res As Double
            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res
        End Function
        ''' <summary>
        ''' Calls sPDF_PiecewiseLinear for each point, which rebuilds the distribution once per data
        ''' value. A zero density stops the loop with Single.MinValue.
        ''' </summary>
        Public Shared Function sLOGLIK_PiecewiseLinear(ByVal data() As Double, _
                                                       ByVal minimum As Double, _
                                                       ByVal maximum As Double, _
                                                       ByVal IntermediaryValues As Object, _
                                                       ByVal CDF_IntermediaryValues As Object) As Object
            Dim result As Double = 0
            Dim temp As Double
            For i As Integer = 0 To UBound(data)
                temp = sPDF_PiecewiseLinear(data(i), minimum, maximum, IntermediaryValues, CDF_IntermediaryValues)
                If temp = 0 Then Return Single.MinValue
                result += Math.Log(temp)
            Next
            Return result
        End Function
        ''' <summary>
        ''' The Pareto functions pass parameters straight to the library without the checks that
        ''' sLOGLIK_Pareto applies.
        ''' </summary>
        Public Shared Function sPDF_Pareto(ByVal x As Double, ByVal shape As Double, ByVal scale As Double) As Object

            Dim d As New Extreme.Statistics.Distributions.ParetoDistribution(shape, scale)
            Dim res As Double = d.ProbabilityDensityFunction(x)

            Return res

        End Function
        Public Shared Function sCDF_Pareto(ByVal x As Double, ByVal shape As Double, ByVal scale As Double) As Object

            Dim d As New Extreme.Statistics.Distributions.ParetoDistribution(shape, scale)
            Dim res As Double = d.LeftTailProbability(x)

            Return res

        End Function
        Public Shared Function sINV_Pareto(ByVal probability As Double, ByVal shape As Double, ByVal scale As Double) As Object

            Dim d As New Extreme.Statistics.Distributions.ParetoDistribution(shape, scale)
            Dim res As Double = d.InverseDistributionFunction(probability)

            Return res

        End Function
        ''' <summary>
        ''' The cell is marked volatile. The draw is either the library's own sample or the inverse
        ''' CDF of the supplied uniform.
        ''' </summary>
        Public Shared Function sRAND_Pareto(ByVal shape As Double, ByVal scale As Double, Optional UniformRandom As Object = Nothing) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim d As New Extreme.Statistics.Distributions.ParetoDistribution(shape, scale)

            Dim res As Double
            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res
        End Function
        ''' <summary>
        ''' Shape and scale must be positive, and the scale must not exceed the smallest data value,
        ''' because Pareto support starts at the scale. For example, data with minimum 2 and scale 3
        ''' gives #VALUE!.
        ''' </summary>
        Public Shared Function sLOGLIK_Pareto(ByVal data() As Double, ByVal shape As Double, ByVal scale As Double) As Object
            Dim p As Vector = Vector.Create(shape, scale)
            If p(0) <= 0 Then Return ADXExcelError.Value
            If p(1) <= 0 Then Return ADXExcelError.Value
            If p(1) > ArrayMath.Min(data) Then Return ADXExcelError.Value
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_Pareto(v, p)
        End Function
        ''' <summary>
        ''' Whatever vector xFIT_Pareto produces is returned as a one-dimensional array.
        ''' </summary>
        Public Shared Function sFIT_Pareto(ByVal data() As Double) As Object
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Dim z As Vector = SAFEExtreme.xFIT_Pareto(v)
            Return SAFEExtreme.xFromVectorTo1d(z)

        End Function
        ''' <summary>
        ''' The generalized Pareto functions call the library directly with parameters in the order
        ''' shape, scale, location.
        ''' </summary>
        Public Shared Function sPDF_GeneralizedPareto(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object

            Dim d As New Extreme.Statistics.Distributions.GeneralizedParetoDistribution(shape, scale, location)
            Dim res As Double = d.ProbabilityDensityFunction(x)

            Return res

        End Function
        Public Shared Function sCDF_GeneralizedPareto(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object

            Dim d As New Extreme.Statistics.Distributions.GeneralizedParetoDistribution(shape, scale, location)
            Dim res As Double = d.LeftTailProbability(x)

            Return res

        End Function
        Public Shared Function sINV_GeneralizedPareto(ByVal probability As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object

            Dim d As New Extreme.Statistics.Distributions.GeneralizedParetoDistribution(shape, scale, location)
            Dim res As Double = d.InverseDistributionFunction(probability)

            Return res

        End Function
        ''' <summary>
        ''' Same volatile and inverse-transform pattern as the other RAND functions.
        ''' </summary>
        Public Shared Function sRAND_GeneralizedPareto(ByVal shape As Double, ByVal scale As Double, ByVal location As Double, Optional UniformRandom As Object = Nothing) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim d As New Extreme.Statistics.Distributions.GeneralizedParetoDistribution(shape, scale, location)

            Dim res As Double
            If sIsMissing(UniformRandom) Then
                res = d.Sample()
            Else
                res = d.InverseDistributionFunction(UniformRandom)
            End If
            Return res

        End Function
        ''' <summary>
        ''' Scale must be positive and the location must not exceed the smallest data value. For a
        ''' negative shape the support ends at location − scale/shape: shape −0.5, scale 2, location
        ''' 0 gives an upper end of 4, so data reaching 5 returns #VALUE!.
        ''' </summary>
        Public Shared Function sLOGLIK_GeneralizedPareto(ByVal data() As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            Dim p As Vector = Vector.Create(shape, scale, location)
            If p(1) <= 0 Then Return ADXExcelError.Value
            If p(2) > ArrayMath.Min(data) Then Return ADXExcelError.Value
            ' And evaluates both sides. At shape 0 the division yields an infinity instead of an
            ' exception, and the first test is already false.
            If p(0) < 0 And ArrayMath.Max(data) > p(2) - p(1) / p(0) Then
                Return ADXExcelError.Value
            End If
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Return SAFEExtreme.xLOGLIK_GeneralizedPareto(v, p)
        End Function
        ''' <summary>
        ''' Whatever vector xFIT_GeneralizedPareto produces is returned as a one-dimensional array.
        ''' </summary>
        Public Shared Function sFIT_GeneralizedPareto(ByVal data() As Double) As Object
            Dim v As Vector = SAFEExtreme.xToVector(data)
            Dim z As Vector = SAFEExtreme.xFIT_GeneralizedPareto(v)
            Return SAFEExtreme.xFromVectorTo1d(z)

        End Function
        ''' <summary>
        ''' Degrees of freedom are a Double and go straight to the library, so non-integer values
        ''' reach ChiSquareDistribution unchanged.
        ''' </summary>
        Public Shared Function sPDF_ChiSquare(ByVal x As Double, ByVal degrees_of_freedom As Double) As Object

            Dim d As New ChiSquareDistribution(degrees_of_freedom)
            Dim res As Double = d.ProbabilityDensityFunction(x)

            Return res

        End Function
        ''' <summary>
        ''' LeftTailProbability gives P(X ≤ x).
        ''' </summary>
        Public Shared Function sCDF_ChiSquare(ByVal x As Double, ByVal degrees_of_freedom As Double) As Object

            Dim d As New ChiSquareDistribution(degrees_of_freedom)
            Dim res As Double = d.LeftTailProbability(x)

            Return res

        End Function
        ''' <summary>
        ''' The probability goes unchecked to the library's inverse CDF.
        ''' </summary>
        Public Shared Function sINV_ChiSquare(ByVal probability As Double, ByVal degrees_of_freedom As Double) As Object

            Dim d As New ChiSquareDistribution(degrees_of_freedom)
            Dim res As Double = d.InverseDistributionFunction(probability)

            Return res

        End Function
    End Class

End Class
