' Exposes statistical distributions as Excel worksheet functions by wrapping distribution objects
' from Extreme.Statistics.Distributions, one family at a time. The PDF, CDF and INV functions
' build a new distribution from the cell arguments on every call and return its density, left-tail
' probability or inverse-CDF value. The RAND functions mark their cell volatile and then either
' draw a sample or push a supplied uniform value through the inverse CDF. The LOGLIK functions
' check parameter signs, turn data and parameters into Extreme.Mathematics.Vector values through
' xToVector, and hand them to the matching xLOGLIK_ helper. The FIT functions pass the data vector
' to an xFIT_ helper and flatten a multi-parameter result with xFromVectorTo1d. Burr, inverse Burr
' and inverse Pareto are all built from TransformedBetaDistribution with one or two shapes fixed
' at 1.0.
Option Explicit On
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Linq
Imports AddinExpress.MSO
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel


Partial Public Class XLLModule1
    Inherits ADXXLLModule
    Partial Friend Class XLLContainer

#Region "Statistical Distributions"

#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Returns one chi-square draw for the given degrees of freedom. UniformRandom is typed
        ''' Object so that sIsMissing can tell an omitted argument from a supplied number. When it
        ''' is omitted, each recalculation gives a fresh Sample. When a value u is supplied, it goes
        ''' through the inverse CDF, so the same u with the same degrees of freedom always yields
        ''' the same draw.
        ''' </summary>
        Public Shared Function sRAND_ChiSquare(ByVal degrees_of_freedom As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            ' Calls Excel's Volatile worksheet function, so the cell is recalculated on every
            ' sheet recalculation rather than only when its arguments change. This is what lets an
            ' omitted UniformRandom give a new draw each time. The call is made before the branch,
            ' so it also happens when a uniform value is supplied.
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            ' The distribution is rebuilt from the cell argument on each call; nothing is cached
            ' between calls.
            Dim ChiSquare As New Extreme.Statistics.Distributions.ChiSquareDistribution(degrees_of_freedom)
            If sIsMissing(UniformRandom) Then
                X = ChiSquare.Sample
            Else
                ' This is inverse-transform sampling. With u = 0.5 the result is the median of the
                ' distribution, and u values close to 0 or 1 map into the far tails.
                X = ChiSquare.InverseDistributionFunction(UniformRandom)
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given a Chi-Square pdf, the data and the degrees of freedom.
        ''' This density has special applications in tests of hypotheses and in constructing
        ''' confidence intervals.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        ''' <param name="degrees_of_freedom">parameter of the density (n>0)</param>
        Public Shared Function sLOGLIK_ChiSquare(ByVal data() As Double, ByVal degrees_of_freedom As Double) As Object
            ' The return type is Object so that the function can hand back either the number from
            ' xLOGLIK_ChiSquare or an Excel #VALUE! error.
            Dim x As Extreme.Mathematics.Vector
            Dim df As Double
            df = degrees_of_freedom
            ' Degrees of freedom must be strictly positive: 0 or -1 returns #VALUE! before the
            ' data is converted. Non-integer values such as 2.5 pass the check and reach
            ' xLOGLIK_ChiSquare unchanged.
            If degrees_of_freedom <= 0 Then Return ADXExcelError.xlErrorValue

            ' xToVector turns the worksheet data, received here as a Double array, into the vector
            ' type that the xLOGLIK_ helpers take.
            x = xToVector(data)
            Return xLOGLIK_ChiSquare(x, df)
        End Function



        ''' <summary><para>Container that returns the Chi-Square distribution parameter
        ''' given the observations.</para></summary>
        ''' <param name="data">Data representing the observations.</param>
        Public Shared Function sFIT_ChiSquare(ByVal data() As Double) As Object
            ' Fitting has no parameter checks; the data vector goes straight to xFIT_ChiSquare.
            ' Unlike the multi-parameter FIT functions, its result is returned directly without
            ' going through xFromVectorTo1d.
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            Return xFIT_ChiSquare(x)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Evaluates the Erlang density at x. number_of_occurrences arrives from the sheet as a
        ''' Double, and CInt rounds it to the nearest integer with halves going to the even
        ''' neighbour: 3.4 gives 3, 2.5 gives 2 and 3.5 gives 4. Values outside the Integer range
        ''' make CInt throw OverflowException. No other checks are made; the values go straight to
        ''' the ErlangDistribution constructor.
        ''' </summary>
        Public Shared Function sPDF_Erlang(ByVal x As Double, ByVal number_of_occurrences As Double, ByVal waiting_time As Double) As Object
            Dim PDF As Double
            Dim Erlang As New Extreme.Statistics.Distributions.ErlangDistribution(CInt(number_of_occurrences), waiting_time)
            PDF = Erlang.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x for the same Erlang parameters, with the occurrence count
        ''' rounded by CInt as in sPDF_Erlang.
        ''' </summary>
        Public Shared Function sCDF_Erlang(ByVal x As Double, ByVal number_of_occurrences As Double, ByVal waiting_time As Double) As Object
            Dim CDF As Double
            Dim Erlang As New Extreme.Statistics.Distributions.ErlangDistribution(CInt(number_of_occurrences), waiting_time)
            CDF = Erlang.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Inverse of sCDF_Erlang: returns the x whose left-tail probability equals probability.
        ''' For p strictly between 0 and 1 and the same k and waiting time, sCDF_Erlang of this
        ''' result gives back p up to numerical precision.
        ''' </summary>
        Public Shared Function sINV_Erlang(ByVal probability As Double, ByVal number_of_occurrences As Double, ByVal waiting_time As Double) As Object
            Dim X As Double
            Dim Erlang As New Extreme.Statistics.Distributions.ErlangDistribution(CInt(number_of_occurrences), waiting_time)
            X = Erlang.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' Follows the scheme of sRAND_ChiSquare: the cell is made volatile, and then either a
        ''' Sample is drawn or the supplied uniform value is mapped through the inverse CDF.
        ''' </summary>
        Public Shared Function sRAND_Erlang(ByVal number_of_occurrences As Double, ByVal waiting_time As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Erlang As New Extreme.Statistics.Distributions.ErlangDistribution(CInt(number_of_occurrences), waiting_time)
            If sIsMissing(UniformRandom) Then
                X = Erlang.Sample
            Else
                ' CDbl converts the Object argument to Double before the inverse CDF is taken. It
                ' throws InvalidCastException when the cell holds something that cannot be read as
                ' a number, such as text.
                X = Erlang.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the Erlang density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        ''' <param name="number_of_occurrences">Number of occurrences (k>0)</param>
        ''' <param name="waiting_time">Mean waiting time 1/lambda (waiting_parameter>0)</param>
        Public Shared Function sLOGLIK_Erlang(ByVal data() As Double, ByVal number_of_occurrences As Double, ByVal waiting_time As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim theta As Extreme.Mathematics.Vector
            ' Both parameters are packed into one vector because xLOGLIK_Erlang takes its
            ' parameters as a vector. Element 0 is the occurrence count and element 1 is the
            ' waiting time. Unlike in the PDF functions, the count is not rounded by CInt here.
            theta = xToVector({number_of_occurrences, waiting_time})
            ' Only the occurrence count is checked, against 0 and below; waiting_time is passed on
            ' as given.
            If theta(0) <= 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Erlang(x, theta)
        End Function


        ''' <summary><para>Container that returns the Erlang distribution parameters 
        ''' given the observations.</para></summary>
        ''' <param name="data">Data representing the observations.</param>
        ''' <returns>Erlang(k, lambda) parameters, where k is the number of occurrences and lambda is the waiting time parameter</returns>
        Public Shared Function sFIT_Erlang(ByVal data() As Double)
            ' The function has no As clause, so it returns Object. This lets it return the array
            ' produced below.
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            Dim theta As Extreme.Mathematics.Vector = xFIT_Erlang(x)
            ' xFromVectorTo1d flattens the fitted vector from xFIT_Erlang into a one-dimensional
            ' array that Excel can place across cells. The entries keep the order in which
            ' xFIT_Erlang fills them.
            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        Public Shared Function sPDF_Exponential(ByVal x As Double, ByVal rate As Double) As Object
            ' The rate enters as its reciprocal b = 1 / rate, and that is what the
            ' ExponentialDistribution constructor receives: rate 2 gives b = 0.5, and rate 0.25
            ' gives b = 4. A rate of 0 gives b = +Infinity under floating-point division rather
            ' than an exception.
            Dim b As Double = 1.0 / rate
            Dim PDF As Double
            Dim exponential As New Extreme.Statistics.Distributions.ExponentialDistribution(b)
            PDF = exponential.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x, using the same b = 1 / rate conversion as
        ''' sPDF_Exponential.
        ''' </summary>
        Public Shared Function sCDF_Exponential(ByVal x As Double, ByVal rate As Double) As Object
            Dim b As Double = 1.0 / rate
            Dim CDF As Double
            Dim exponential As New Extreme.Statistics.Distributions.ExponentialDistribution(b)
            CDF = exponential.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Returns the x whose left-tail probability equals probability, for the distribution built
        ''' from b = 1 / rate. probability is passed on without a range check.
        ''' </summary>
        Public Shared Function sINV_Exponential(ByVal probability As Double, ByVal rate As Double) As Object
            Dim b As Double = 1.0 / rate
            Dim X As Double
            Dim exponential As New Extreme.Statistics.Distributions.ExponentialDistribution(b)
            X = exponential.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' Uses the same volatile sampling scheme as the other RAND functions. The rate is
        ''' converted to b = 1 / rate before the distribution is built, as in sPDF_Exponential.
        ''' </summary>
        Public Shared Function sRAND_Exponential(ByVal rate As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim b As Double = 1.0 / rate
            Dim X As Double
            Dim exponential As New Extreme.Statistics.Distributions.ExponentialDistribution(b)
            If sIsMissing(UniformRandom) Then
                X = exponential.Sample
            Else
                X = exponential.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameter of the exponential density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        ''' <param name="rate">Rate parameter for the exponential density (rate > 0)</param>
        Public Shared Function sLOGLIK_Exponential(ByVal data() As Double, ByVal rate As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim b As Double = 1.0 / rate
            ' The check is made on b rather than on rate. A rate of -4 gives b = -0.25 and returns
            ' #VALUE!, while a rate of 0.5 gives b = 2 and continues. xLOGLIK_Exponential receives
            ' b, not the rate.
            If b <= 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Exponential(x, b)
        End Function

        ''' <summary>
        ''' With no As clause, the Double rate is returned boxed as Object.
        ''' </summary>
        Public Shared Function sFIT_Exponential(ByVal data() As Double)
            Dim rate As Double
            ' The rate estimate is the reciprocal of the sample mean, which is the
            ' maximum-likelihood estimate for an exponential rate: data {1, 2, 3} have mean 2 and
            ' give rate 0.5. Enumerable.Average throws InvalidOperationException on an empty
            ' array, and a mean of 0 gives an infinite rate. Unlike the other FIT functions, this
            ' one works on the raw array without xToVector or an xFIT_ helper.
            rate = 1.0 / Linq.Enumerable.Average(data)
            Return rate
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' F density at x. The numerator and denominator degrees of freedom go to the FDistribution
        ''' constructor in that order, with no checks made here.
        ''' </summary>
        Public Shared Function sPDF_F(ByVal x As Double, ByVal numerator_degrees_of_freedom As Double, ByVal denominator_degrees_of_freedom As Double) As Object
            Dim f As Double
            Dim F_Dist As New Extreme.Statistics.Distributions.FDistribution(numerator_degrees_of_freedom, denominator_degrees_of_freedom)
            f = F_Dist.ProbabilityDensityFunction(x)
            Return f
        End Function

        ''' <summary>
        ''' Cumulative probability up to x, using the same two degrees of freedom as sPDF_F.
        ''' </summary>
        Public Shared Function sCDF_F(ByVal x As Double, ByVal numerator_degrees_of_freedom As Double, ByVal denominator_degrees_of_freedom As Double) As Object
            Dim f As Double
            Dim F_Dist As New Extreme.Statistics.Distributions.FDistribution(numerator_degrees_of_freedom, denominator_degrees_of_freedom)
            f = F_Dist.LeftTailProbability(x)
            Return f
        End Function

        ''' <summary>
        ''' Returns the x whose left-tail probability equals probability, so it inverts sCDF_F for
        ''' the same degrees of freedom.
        ''' </summary>
        Public Shared Function sINV_F(ByVal probability As Double, ByVal numerator_degrees_of_freedom As Double, ByVal denominator_degrees_of_freedom As Double) As Object
            Dim f As Double
            Dim F_Dist As New Extreme.Statistics.Distributions.FDistribution(numerator_degrees_of_freedom, denominator_degrees_of_freedom)
            f = F_Dist.InverseDistributionFunction(probability)
            Return f
        End Function

        ''' <summary>
        ''' The cell is made volatile, then the function either samples the F distribution or maps
        ''' the supplied uniform value through its inverse CDF after CDbl.
        ''' </summary>
        Public Shared Function sRAND_F(ByVal numerator_degrees_of_freedom As Double, ByVal denominator_degrees_of_freedom As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim f As Double
            Dim F_Dist As New Extreme.Statistics.Distributions.FDistribution(numerator_degrees_of_freedom, denominator_degrees_of_freedom)
            If sIsMissing(UniformRandom) Then
                f = F_Dist.Sample
            Else
                f = F_Dist.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return f
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the F density (the degrees of freedom of the numerator and
        ''' of the denominator).</para></summary>
        ''' <param name="data">Data on which the F-density is evaluated.</param>
        Public Shared Function sLOGLIK_F(ByVal data() As Double, ByVal numerator_degrees_of_freedom As Double, ByVal denominator_degrees_of_freedom As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim theta As Extreme.Mathematics.Vector
            ' The vector keeps the numerator degrees of freedom at index 0 and the denominator at
            ' index 1, which is the order xLOGLIK_F receives them in.
            theta = xToVector({numerator_degrees_of_freedom, denominator_degrees_of_freedom})
            ' Both degrees of freedom must be strictly positive. The checks run in order, so (0,
            ' 5) fails on the first one and (5, -1) on the second, both before any data is
            ' converted.
            If theta(0) <= 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(1) <= 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_F(x, theta)
        End Function


        ''' <summary><para>Container that returns the F density distribution parameters
        '''  given the data on which it is evaluated.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        Public Shared Function sFIT_F(ByVal data() As Double) As Object
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            Dim theta As Extreme.Mathematics.Vector = xFIT_F(x)
            ' Returns the fitted pair from xFIT_F as a one-dimensional array, in the order the
            ' helper fills it.
            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Gamma density at x. The parameters are passed positionally to the GammaDistribution
        ''' constructor as shape, scale, location, so that order must be kept in every Gamma
        ''' function here.
        ''' </summary>
        Public Shared Function sPDF_Gamma(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            Dim PDF As Double
            Dim Gamma As New Extreme.Statistics.Distributions.GammaDistribution(shape, scale, location)
            PDF = Gamma.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x, with the same three-parameter construction as
        ''' sPDF_Gamma.
        ''' </summary>
        Public Shared Function sCDF_Gamma(ByVal x As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            Dim CDF As Double
            Dim Gamma As New Extreme.Statistics.Distributions.GammaDistribution(shape, scale, location)
            CDF = Gamma.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Inverse of sCDF_Gamma for the same shape, scale and location.
        ''' </summary>
        Public Shared Function sINV_Gamma(ByVal probability As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            Dim X As Double
            Dim Gamma As New Extreme.Statistics.Distributions.GammaDistribution(shape, scale, location)
            X = Gamma.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' Same volatile sampling scheme as sRAND_ChiSquare. As there, the supplied UniformRandom
        ''' goes into the inverse CDF without an explicit CDbl.
        ''' </summary>
        Public Shared Function sRAND_Gamma(ByVal shape As Double, ByVal scale As Double, ByVal location As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Gamma As New Extreme.Statistics.Distributions.GammaDistribution(shape, scale, location)
            If sIsMissing(UniformRandom) Then
                X = Gamma.Sample
            Else
                X = Gamma.InverseDistributionFunction(UniformRandom)
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given a Gamma pdf, the data, the shape, the scale and location parameters.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        ''' <param name="shape">Shape parameter (a > 0)</param>
        ''' <param name="scale">Scale parameter (s > 0)</param>
        ''' <param name="location">Location parameter </param>
        Public Shared Function sLOGLIK_Gamma(ByVal data() As Double, ByVal shape As Double, ByVal scale As Double, ByVal location As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            ' The three parameters are gathered into an array first so that xToVector can turn
            ' them into the vector xLOGLIK_Gamma expects, in the order shape, scale, location.
            Dim th As Double() = {shape, scale, location}
            Dim theta As Extreme.Mathematics.Vector = xToVector(th)
            ' Shape and scale are rejected only when negative, so a value of exactly 0 passes.
            ' This differs from the <= 0 checks in most other LOGLIK functions here. location is
            ' not checked at all.
            If theta(0) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(1) < 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Gamma(x, theta)
        End Function

        ''' <summary><para>Container that returns the Gamma density function parameters given the data.</para></summary>
        ''' <param name="data">Observations.</param>
        Public Shared Function sFIT_Gamma(ByVal data() As Double)
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            ' xFIT_Gamma returns a vector of fitted parameters, which is flattened to a
            ' one-dimensional array for the cell.
            Dim theta As Extreme.Mathematics.Vector = xFIT_Gamma(x)
            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Laplace density at x. The LaplaceDistribution constructor takes location first and scale
        ''' second.
        ''' </summary>
        Public Shared Function sPDF_Laplace(ByVal x As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim PDF As Double
            Dim Laplace As New Extreme.Statistics.Distributions.LaplaceDistribution(location, scale)
            PDF = Laplace.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x, using the same location and scale order as sPDF_Laplace.
        ''' </summary>
        Public Shared Function sCDF_Laplace(ByVal x As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim CDF As Double
            Dim Laplace As New Extreme.Statistics.Distributions.LaplaceDistribution(location, scale)
            CDF = Laplace.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Returns the x whose left-tail probability equals probability. With p = 0.5 it gives the
        ''' median of the distribution.
        ''' </summary>
        Public Shared Function sINV_Laplace(ByVal probability As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim X As Double
            Dim Laplace As New Extreme.Statistics.Distributions.LaplaceDistribution(location, scale)
            X = Laplace.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' The cell is made volatile; then the function returns either a Laplace Sample or the
        ''' inverse CDF of the supplied uniform value after CDbl.
        ''' </summary>
        Public Shared Function sRAND_Laplace(ByVal location As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Laplace As New Extreme.Statistics.Distributions.LaplaceDistribution(location, scale)
            If sIsMissing(UniformRandom) Then
                X = Laplace.Sample
            Else
                X = Laplace.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the Laplace density.</para>
        ''' Laplace density which applications concern the case in which errors have to be uniformly distributed in the principal interval and do not grow
        ''' as squares; e.g. the distribution of elongation and opposition between Venus and the Earth can be shown to follow it; another case is
        ''' that in which small probabilities of large and positive (or negative) deviations from the truth have to be admitted, e.g. equipment whose
        ''' measurements cannot drop under the actual value (Galton's board distribution)
        ''' </summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        Public Shared Function sLOGLIK_Laplace(ByVal data() As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim theta As Extreme.Mathematics.Vector

            theta = xToVector({location, scale})
            ' Only the scale, at index 1, is checked, and it must be strictly positive. The
            ' location may be any value, including a negative one.
            If theta(1) <= 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Laplace(x, theta)
        End Function

        ''' <summary><para>Container that gives the Laplace density function parameters
        '''  given the data on which it is evaluated.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        ''' <returns>Laplace(location, scale) parameters</returns>
        Public Shared Function sFIT_Laplace(ByVal data() As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim theta As Extreme.Mathematics.Vector

            x = xToVector(data)
            ' xFIT_Laplace estimates both parameters from the data vector. Its result is flattened
            ' so the two values can be placed in neighbouring cells.
            theta = xFIT_Laplace(x)

            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Logistic density at x. The LogisticDistribution constructor takes location first and
        ''' scale second, the same order as the Laplace functions.
        ''' </summary>
        Public Shared Function sPDF_Logistic(ByVal x As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim PDF As Double
            Dim Logistic As New Extreme.Statistics.Distributions.LogisticDistribution(location, scale)
            PDF = Logistic.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x for the same logistic parameters.
        ''' </summary>
        Public Shared Function sCDF_Logistic(ByVal x As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim CDF As Double
            Dim Logistic As New Extreme.Statistics.Distributions.LogisticDistribution(location, scale)
            CDF = Logistic.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Returns the x whose left-tail probability equals probability. With p = 0.5 it gives the
        ''' median of the distribution.
        ''' </summary>
        Public Shared Function sINV_Logistic(ByVal probability As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim X As Double
            Dim Logistic As New Extreme.Statistics.Distributions.LogisticDistribution(location, scale)
            X = Logistic.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' Same volatile sampling scheme as the other RAND functions, applied to the logistic
        ''' distribution.
        ''' </summary>
        Public Shared Function sRAND_Logistic(ByVal location As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Logistic As New Extreme.Statistics.Distributions.LogisticDistribution(location, scale)
            If sIsMissing(UniformRandom) Then
                X = Logistic.Sample
            Else
                X = Logistic.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the logistic density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        Public Shared Function sLOGLIK_Logistic(ByVal data() As Double, ByVal location As Double, ByVal scale As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim theta As Extreme.Mathematics.Vector

            theta = xToVector({location, scale})
            ' As in sLOGLIK_Laplace, only the scale must be strictly positive; the location passes
            ' unchecked.
            If theta(1) <= 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Logistic(x, theta)
        End Function

        ''' <summary><para>Container that gives the logistic density function parameters
        '''  given the data on which it is evaluated.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        ''' <returns>Logistic(location, scale) parameters</returns>
        Public Shared Function sFIT_Logistic(ByVal data() As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim theta As Extreme.Mathematics.Vector

            x = xToVector(data)
            ' The fitted location and scale come back from xFIT_Logistic as a vector, which is
            ' then flattened for the worksheet.
            theta = xFIT_Logistic(x)

            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Rayleigh density at x, built from the single scale parameter with no check made here.
        ''' </summary>
        Public Shared Function sPDF_Rayleigh(ByVal x As Double, ByVal scale As Double) As Object
            Dim PDF As Double
            Dim Rayleigh As New Extreme.Statistics.Distributions.RayleighDistribution(scale)
            PDF = Rayleigh.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x for the same scale.
        ''' </summary>
        Public Shared Function sCDF_Rayleigh(ByVal x As Double, ByVal scale As Double) As Object
            Dim CDF As Double
            Dim Rayleigh As New Extreme.Statistics.Distributions.RayleighDistribution(scale)
            CDF = Rayleigh.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Returns the x whose left-tail probability equals probability, for the Rayleigh
        ''' distribution with the given scale.
        ''' </summary>
        Public Shared Function sINV_Rayleigh(ByVal probability As Double, ByVal scale As Double) As Object
            Dim X As Double
            Dim Rayleigh As New Extreme.Statistics.Distributions.RayleighDistribution(scale)
            X = Rayleigh.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' The cell is made volatile; then the function either samples the distribution or maps the
        ''' supplied uniform value through the inverse CDF after CDbl.
        ''' </summary>
        Public Shared Function sRAND_Rayleigh(ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Rayleigh As New Extreme.Statistics.Distributions.RayleighDistribution(scale)
            If sIsMissing(UniformRandom) Then
                X = Rayleigh.Sample
            Else
                X = Rayleigh.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameter of the Rayleigh density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        ''' <param name="scale">Sigma parameter of Rayleigh distribution</param>
        Public Shared Function sLOGLIK_Rayleigh(ByVal data() As Double, ByVal scale As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim sigma As Double
            sigma = scale

            ' sigma must be strictly positive. Any value of 0 or below returns #VALUE! before the
            ' data is converted.
            If sigma <= 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Rayleigh(x, sigma)
        End Function

        ''' <summary><para>Container that returns the Rayleigh density function parameters
        ''' given the data on which it is evaluated.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        ''' <returns>Scale parameter of pdf</returns>
        Public Shared Function sFIT_Rayleigh(ByVal data() As Double)
            ' With no As clause, the function returns Object, and the fitted sigma is boxed on
            ' return.
            Dim x As Extreme.Mathematics.Vector
            Dim sigma As Double

            x = xToVector(data)
            ' xFIT_Rayleigh's result is stored in a Double and returned as a single value. Because
            ' there is one parameter, no xFromVectorTo1d step is used.
            sigma = xFIT_Rayleigh(x)

            Return sigma
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Transformed beta density at x. The constructor takes its parameters positionally as
        ''' shape_a, shape_b, shape_c, scale. The Burr, inverse Burr and inverse Pareto functions
        ''' below reuse this constructor with shapes fixed at 1.0, so those positions decide which
        ''' family is built.
        ''' </summary>
        Public Shared Function sPDF_TransformedBeta(ByVal x As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim PDF As Double
            Dim TransformedBeta As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, shape_c, scale)
            PDF = TransformedBeta.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        ''' <summary>
        ''' Cumulative probability up to x, with the same four-parameter construction as
        ''' sPDF_TransformedBeta.
        ''' </summary>
        Public Shared Function sCDF_TransformedBeta(ByVal x As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim CDF As Double
            Dim TransformedBeta As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, shape_c, scale)
            CDF = TransformedBeta.LeftTailProbability(x)
            Return CDF
        End Function

        ''' <summary>
        ''' Returns the x whose left-tail probability equals probability, inverting
        ''' sCDF_TransformedBeta.
        ''' </summary>
        Public Shared Function sINV_TransformedBeta(ByVal probability As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim X As Double
            Dim TransformedBeta As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, shape_c, scale)
            X = TransformedBeta.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' Same volatile sampling scheme as the other RAND functions, with all four transformed
        ''' beta parameters passed to the constructor.
        ''' </summary>
        Public Shared Function sRAND_TransformedBeta(ByVal shape_a As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim TransformedBeta As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, shape_c, scale)
            If sIsMissing(UniformRandom) Then
                X = TransformedBeta.Sample
            Else
                X = TransformedBeta.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the TransformedBeta density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        Public Shared Function sLOGLIK_TransformedBeta(ByVal data() As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim th As Double() = {shape_a, shape_b, shape_c, scale}
            Dim theta As Extreme.Mathematics.Vector = xToVector(th)
            ' All four parameters are rejected only when negative, so zeros pass. The checks run
            ' in order, and the first failure returns #VALUE! before the data is converted.
            If theta(0) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(1) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(2) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(3) < 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_TransformedBeta(x, theta)
        End Function

        ''' <summary><para>Container that returns the TransformedBeta density function parameters given the data.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        Public Shared Function sFIT_TransformedBeta(ByVal data() As Double) As Object
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            ' xFIT_TransformedBeta's fitted vector is flattened for the worksheet in the order the
            ' helper fills it.
            Dim theta As Extreme.Mathematics.Vector = xFIT_TransformedBeta(x)
            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        Public Shared Function sPDF_Burr(ByVal x As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal scale As Double) As Object
            Dim PDF As Double
            ' Burr is built as the transformed beta with its third shape fixed at 1.0. The
            ' caller's shape_a and shape_b fill the first two positions, and scale fills the
            ' fourth.
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, 1.0, scale)
            PDF = Burr.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        Public Shared Function sCDF_Burr(ByVal x As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal scale As Double) As Object
            Dim CDF As Double
            ' Uses the same fixed third shape as sPDF_Burr, so the density and the cumulative
            ' probability describe the same distribution.
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, 1.0, scale)
            CDF = Burr.LeftTailProbability(x)
            Return CDF
        End Function

        Public Shared Function sINV_Burr(ByVal probability As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal scale As Double) As Object
            Dim X As Double
            ' Inverse CDF of the transformed beta with the third shape fixed at 1.0, matching
            ' sCDF_Burr.
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, 1.0, scale)
            X = Burr.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' The cell is made volatile, then the function draws from the fixed-shape transformed
        ''' beta, or inverts a supplied uniform value through it.
        ''' </summary>
        Public Shared Function sRAND_Burr(ByVal shape_a As Double, ByVal shape_b As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(shape_a, shape_b, 1.0, scale)
            If sIsMissing(UniformRandom) Then
                X = Burr.Sample
            Else
                X = Burr.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the Burr density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        Public Shared Function sLOGLIK_Burr(ByVal data() As Double, ByVal shape_a As Double, ByVal shape_b As Double, ByVal scale As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim th As Double() = {shape_a, shape_b, scale}
            ' theta holds only the three free parameters (shape_a, shape_b, scale). The fixed
            ' shape of 1.0 is not in the vector, so xLOGLIK_Burr receives three entries rather
            ' than four.
            Dim theta As Extreme.Mathematics.Vector = xToVector(th)
            ' Each of the three parameters is rejected only when negative, so zeros pass, as in
            ' sLOGLIK_TransformedBeta.
            If theta(0) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(1) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(2) < 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_Burr(x, theta)
        End Function

        ''' <summary><para>Container that returns the Burr density function parameters given the data.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        Public Shared Function sFIT_Burr(ByVal data() As Double) As Object
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            ' xFIT_Burr's fitted vector is flattened to a one-dimensional array for the cell.
            Dim theta As Extreme.Mathematics.Vector = xFIT_Burr(x)
            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        Public Shared Function sPDF_InverseBurr(ByVal x As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim PDF As Double
            ' Inverse Burr fixes the first transformed beta shape at 1.0 instead of the third, so
            ' shape_b and shape_c fill positions two and three. The variable keeps the name Burr
            ' but holds this inverse form.
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(1.0, shape_b, shape_c, scale)
            PDF = Burr.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        Public Shared Function sCDF_InverseBurr(ByVal x As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim CDF As Double
            ' Uses the same fixed first shape as sPDF_InverseBurr.
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(1.0, shape_b, shape_c, scale)
            CDF = Burr.LeftTailProbability(x)
            Return CDF
        End Function

        Public Shared Function sINV_InverseBurr(ByVal probability As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim X As Double
            ' Inverse CDF of the transformed beta with the first shape fixed at 1.0.
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(1.0, shape_b, shape_c, scale)
            X = Burr.InverseDistributionFunction(probability)
            Return X
        End Function

        ''' <summary>
        ''' Same volatile sampling scheme as the other RAND functions, using the inverse Burr
        ''' construction.
        ''' </summary>
        Public Shared Function sRAND_InverseBurr(ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double, Optional ByVal UniformRandom As Object = 8348712389471288784L) As Object
            _Module.CallWorksheetFunction(ADXExcelWorksheetFunction.Volatile)

            Dim X As Double
            Dim Burr As New Extreme.Statistics.Distributions.TransformedBetaDistribution(1.0, shape_b, shape_c, scale)
            If sIsMissing(UniformRandom) Then
                X = Burr.Sample
            Else
                X = Burr.InverseDistributionFunction(CDbl(UniformRandom))
            End If
            Return X
        End Function

#End Region

        ''' <summary><para>Returns the loglikelihood given the data and the parameters of the InverseBurr density.</para></summary>
        ''' <param name="data">Data on which to evaluate the log-likelihood function.</param>
        Public Shared Function sLOGLIK_InverseBurr(ByVal data() As Double, ByVal shape_b As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            Dim x As Extreme.Mathematics.Vector
            Dim th As Double() = {shape_b, shape_c, scale}
            ' theta carries shape_b, shape_c and scale without the fixed first shape. Each entry
            ' is rejected only when negative.
            Dim theta As Extreme.Mathematics.Vector = xToVector(th)
            If theta(0) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(1) < 0.0 Then Return ADXExcelError.xlErrorValue
            If theta(2) < 0.0 Then Return ADXExcelError.xlErrorValue

            x = xToVector(data)
            Return xLOGLIK_InverseBurr(x, theta)
        End Function

        ''' <summary><para>Container that returns the InverseBurr density function parameters given the data.</para></summary>
        ''' <param name="data">Observations representing the data.</param>
        Public Shared Function sFIT_InverseBurr(ByVal data() As Double) As Object
            Dim x As Extreme.Mathematics.Vector = xToVector(data)
            ' xFIT_InverseBurr's fitted vector is flattened to a one-dimensional array for the
            ' cell.
            Dim theta As Extreme.Mathematics.Vector = xFIT_InverseBurr(x)
            Return xFromVectorTo1d(theta)
        End Function


#Region "sPDF, sCDF, sINV and sRAND functions"

        ''' <summary>
        ''' Unlike the other PDF functions here, this one validates a parameter before the
        ''' distribution is built, so an invalid shape gives a cell error rather than reaching the
        ''' constructor.
        ''' </summary>
        Public Shared Function sPDF_InversePareto(ByVal x As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            ' A shape_c of 0 or below returns #VALUE! before the distribution is built: 0.5 and
            ' 1.0 are accepted. The first two shapes are both fixed at 1.0.
            If shape_c <= 0.0 Then Return ADXExcelError.xlErrorValue
            Dim PDF As Double
            ' shape_c and scale fill positions three and four of the transformed beta constructor.
            Dim InversePareto As New Extreme.Statistics.Distributions.TransformedBetaDistribution(1.0, 1.0, shape_c, scale)
            PDF = InversePareto.ProbabilityDensityFunction(x)
            Return PDF
        End Function

        Public Shared Function sCDF_InversePareto(ByVal x As Double, ByVal shape_c As Double, ByVal scale As Double) As Object
            ' Uses the same shape_c guard as sPDF_InversePareto, so the density and the cumulative
            ' probability reject the same shapes. scale is passed unchecked in both.
            If shape_c <= 0.0 Then Return ADXExcelError.xlErrorValue
            Dim CDF As Double
            ' Built with the same fixed first two shapes as sPDF_InversePareto, so both functions
            ' describe the same distribution.
            Dim InversePareto As New Extreme.Statistics.Distributions.TransformedBetaDistribution(1.0, 1.0, shape_c, scale)
            CDF = InversePareto.LeftTailProbability(x)
            Return CDF
        End Function

#End Region

#End Region

    End Class
End Class
